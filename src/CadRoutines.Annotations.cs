using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

using System;

using SldWorks;

using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace GearTeq
{
    internal sealed partial class CadRoutines
    {

        //================================================================

        public static void InsertAnnotations(bool AsText)
        {
            string strOUT = "";
            object swModel, swView;
            string strTest;

            SldWorks.SldWorks swApp = (SldWorks.SldWorks)GetCAD();

            // The marker is passed ByRef into every CreateAnnotationString call below. The table
            // branch later splits the returned string on this same marker text, so both must stay
            // identical.
            strOUT = "$PRPSHEET:";

            if (swApp == null)
            {   // Sldworks is not already initiated
                try
                {
                    // GetObject attaches to an already running SOLIDWORKS instance. It throws when
                    // none is running, which leaves swApp null and leads to the "not running"
                    // message below.
                    object ptr3 = RuntimeHelpers.GetObjectValue(Interaction.GetObject(null, "Sldworks.application"));
                    swApp = (SldWorks.SldWorks)RuntimeHelpers.GetObjectValue(ptr3);
                    swApp.Visible = true;
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    try
                    {
                        // swApp is still null on this path, so this call throws. The inner handler
                        // swallows that exception and the project error state is cleared.
                        swApp.Visible = true;
                    }
                    catch (Exception ex2)
                    {
                        ProjectData.SetProjectError(ex2);
                        ProjectData.ClearProjectError();
                    }
                    ProjectData.ClearProjectError();
                }
            }

            // This is reached both when GetCAD returned nothing and when the GetObject fallback
            // failed.
            if (swApp == null)
            {
                MessageBox.Show("SOLIDWORKS is not running.  Start SOLIDWORKS and open the drawing file.", "GearTeq", MessageBoxButtons.OK);
                return;
            }

            swModel = RuntimeHelpers.GetObjectValue(swApp.ActiveDoc);
            if (Information.IsNothing(RuntimeHelpers.GetObjectValue(swModel)))
            {
                MessageBox.Show("There is no document open in SOLIDWORKS.  Open the drawing file in SOLIDWORKS.", "GearTeq", MessageBoxButtons.OK);
                return;
            }

            // Notes and tables are inserted into the active drawing view, so only a DrawingDoc
            // with an active view is accepted. Parts and assemblies stop here.
            if (swModel is DrawingDoc)
            {
                swView = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(swModel, null, "ActiveDrawingView", new object[0], null, null, null));
                if (Information.IsNothing(RuntimeHelpers.GetObjectValue(swView)))
                {
                    MessageBox.Show("A view is not active in the SOLIDWORKS.\r\n" +
                                            "Click on a view (the view will be outlined to indicate it is active).", "GearTeq", MessageBoxButtons.OK);
                    return;
                }
            }
            else
            {
                MessageBox.Show("The current SOLIDWORKS document is not a drawing.\r\n" +
                                            "Open the drawing file in SOLIDWORKS.", "GearTeq", MessageBoxButtons.OK);
                return;
            }

            //**********Annotations***********

            object objAnnotation;

            objAnnotation = RuntimeHelpers.GetObjectValue(Startup.objGearTeq.grdData.SelectedObject);

            // The grid's selected object must be one of the Annotation* types listed in
            // AnnotationType. Otherwise the late-bound CreateAnnotationString calls below would
            // have no matching method.
            if (AnnotationType(RuntimeHelpers.GetObjectValue(objAnnotation)))
            {
            }
            else
            {
                MessageBox.Show("The 'Annotation Selector' for the GearTeq component must be active.\r\n" +
                                        "Activate the GearTeq component and select from the menu CAD>Annotation Selector.", "GearTeq", MessageBoxButtons.OK);
                return;
            }

            // If the active component matches none of the branches below, strTest stays empty. An
            // empty note or an empty table is then inserted.
            strTest = "";
            //' use annotation object below
            if (Default1.objActiveComponent is Spur)
            {
                object ptr4 = RuntimeHelpers.GetObjectValue(objAnnotation);
                Spur tempcomp = (Spur)Default1.objActiveComponent;
                // The helical flag is true only when the helix angle exceeds 0.0002, which treats
                // near-zero angles as spur. Arguments 0 and 2 are passed ByRef.
                object[] array2 = new object[3] { strOUT, tempcomp.dblHelicalAngle > 0.0002, tempcomp.External_Internal_Rack };
                Spur spur = tempcomp;
                object[] args = array2;

                // The true entries mark ByRef arguments. The callee may rewrite strOUT and the
                // rack type, and both are copied back below.
                bool[] array3 = new bool[] { true, false, true };
                bool[] _param_shares = array3;
                object left = NewLateBinding.LateGet(ptr4, null, "CreateAnnotationString", args, null, null, array3);

                if (_param_shares[0])
                    strOUT = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(args[0])), typeof(string));
                if (_param_shares[2])
                    spur.External_Internal_Rack = (Spur.ExternalInternalRack)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(args[2])), typeof(Spur.ExternalInternalRack));

                strTest = Conversions.ToString(left);
            }
            else if (Default1.objActiveComponent is GearTeq.Bevel)
            {
                object ptr5 = RuntimeHelpers.GetObjectValue(objAnnotation);
                object[] array5 = new object[1] { strOUT };
                object[] array4 = array5;
                object[] args2 = array5;
                bool[] array6 = new bool[1] { true };
                bool[] _param_shares2 = array6;
                object left2 = NewLateBinding.LateGet(ptr5, null, "CreateAnnotationString", args2, null, null, array6);
                if (_param_shares2[0])
                    strOUT = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(array4[0])), typeof(string));
                strTest = Conversions.ToString(left2);
            }

            else if (Default1.objActiveComponent is GearTeq.Sprocket)
            {
                object ptr6 = RuntimeHelpers.GetObjectValue(objAnnotation);
                object[] array8 = new object[1] { strOUT };
                object[] array7 = array8;
                object[] args3 = array8;
                bool[] array9 = new bool[1] { true };
                bool[] _param_shares3 = array9;
                object left3 = NewLateBinding.LateGet(ptr6, null, "CreateAnnotationString", args3, null, null, array9);
                if (_param_shares3[0])
                    strOUT = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(array7[0])), typeof(string));
                strTest = Conversions.ToString(left3);
            }
            else if (Default1.objActiveComponent is GearTeq.BeltPulley)
            {
                object ptr7 = RuntimeHelpers.GetObjectValue(objAnnotation);
                object[] array11 = new object[1] { strOUT };
                object[] array10 = array11;
                object[] args4 = array11;
                bool[] array12 = new bool[1] { true };
                bool[] _param_shares4 = array12;
                object left4 = NewLateBinding.LateGet(ptr7, null, "CreateAnnotationString", args4, null, null, array12);
                if (_param_shares4[0])
                    strOUT = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(array10[0])), typeof(string));
                strTest = Conversions.ToString(left4);
            }
            else if (Default1.objActiveComponent is GearTeq.GearBelt)
            {
                object ptr8 = RuntimeHelpers.GetObjectValue(objAnnotation);
                object[] array14 = new object[1] { strOUT };
                object[] array13 = array14;
                object[] args5 = array14;
                bool[] array15 = new bool[1] { true };
                bool[] _param_shares5 = array15;
                object left5 = NewLateBinding.LateGet(ptr8, null, "CreateAnnotationString", args5, null, null, array15);
                if (_param_shares5[0])
                    strOUT = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(array13[0])), typeof(string));
                strTest = Conversions.ToString(left5);
            }
            else if (Default1.objActiveComponent is GearTeq.WormGearSet)
            {
                object ptr9 = RuntimeHelpers.GetObjectValue(objAnnotation);
                object[] array17 = new object[1] { strOUT };
                object[] array16 = array17;
                object[] args6 = array17;
                bool[] array18 = new bool[1] { true };
                bool[] _param_shares6 = array18;
                object left6 = NewLateBinding.LateGet(ptr9, null, "CreateAnnotationString", args6, null, null, array18);
                if (_param_shares6[0])
                    strOUT = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(array16[0])), typeof(string));
                strTest = Conversions.ToString(left6);
            }
            else if (Default1.objActiveComponent is GearTeq.SplineExternal)
            {
                object ptr10 = RuntimeHelpers.GetObjectValue(objAnnotation);
                object[] array20 = new object[1] { strOUT };
                object[] array19 = array20;
                object[] args7 = array20;
                bool[] array21 = new bool[1] { true };
                bool[] _param_shares7 = array21;
                // Splines use a separate method name per side, EXT here and INT in the next
                // branch, rather than the shared CreateAnnotationString.
                object left7 = NewLateBinding.LateGet(ptr10, null, "CreateAnnotationStringEXT", args7, null, null, array21);
                if (_param_shares7[0])
                    strOUT = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(array19[0])), typeof(string));
                strTest = Conversions.ToString(left7);
            }
            else if (Default1.objActiveComponent is GearTeq.SplineInternal)
            {
                object ptr10 = RuntimeHelpers.GetObjectValue(objAnnotation);
                object[] array20 = new object[1] { strOUT };
                object[] array19 = array20;
                object[] args7 = array20;
                bool[] array21 = new bool[1] { true };
                bool[] _param_shares7 = array21;
                object left7 = NewLateBinding.LateGet(ptr10, null, "CreateAnnotationStringINT", args7, null, null, array21);
                if (_param_shares7[0])
                    strOUT = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(array19[0])), typeof(string));
                strTest = Conversions.ToString(left7);
            }
            else if (Default1.objActiveComponent is GearTeq.ACMEScrewThreadSet)
            {
                object ptr11 = RuntimeHelpers.GetObjectValue(objAnnotation);
                object[] array23 = new object[1] { strOUT };
                object[] array22 = array23;
                object[] args8 = array23;
                bool[] array24 = new bool[1] { true };
                bool[] _param_shares8 = array24;
                object left8 = NewLateBinding.LateGet(ptr11, null, "CreateAnnotationString", args8, null, null, array24);
                if (_param_shares8[0])
                    strOUT = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(array22[0])), typeof(string));
                strTest = Conversions.ToString(left8);
            }

            if (AsText)
            {
                object ptr12 = RuntimeHelpers.GetObjectValue(swModel);
                object[] array27 = new object[9] { strTest, true, false, 1, 0, 0, 0, 0, 0 };
                object[] array25 = array27;
                object[] args9 = array27;
                // Only the note text is marked ByRef. The remaining values are fixed note options
                // passed by value.
                bool[] array28 = new bool[9] { true, false, false, false, false, false, false, false, false };
                bool[] _param_shares9 = array28;
                NewLateBinding.LateCall(ptr12, null, "InsertNewNote3", args9, null, null, array28, true);
                if (_param_shares9[0])
                    strTest = (string)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(array25[0])), typeof(string));
            }
            else
            {
                //tabular
                string cStrOUT = "$PRPSHEET:";

                short csh = default;
                short cs = 0;
                // This is the last 1-based start position worth testing for the marker. For
                // example, with a 40-character string and the 10-character marker, lens is 40 - 10
                // - 1 = 29. The checked cast throws OverflowException for strings longer than
                // 32767 characters. An empty string gives a negative count, so the loop is skipped
                // and csh stays 0.
                short lens = (short)checked(strTest.Length - cStrOUT.Length - 1);
                checked
                {
                    for (short cnt = 1; cnt <= lens; cnt += 1)
                    {
                        if (string.CompareOrdinal(Strings.Mid(strTest, cnt, cStrOUT.Length), cStrOUT) == 0)
                        {
                            csh++;
                            // This jumps past the matched marker so that its characters are not
                            // rescanned. Together with the loop increment, the next test starts
                            // right after the marker.
                            cnt = (short)(cnt + cStrOUT.Length);
                        }
                    }

                    object ptr13 = RuntimeHelpers.GetObjectValue(swModel);
                    // The table gets one row per marker counted above and 2 columns. The row count
                    // (index 5) is the only ByRef argument and is copied back into csh.
                    object[] array31 = new object[7] { false, 0.1, 0.1, 1, "", csh, 2 };
                    object[] array29 = array31;
                    object[] args10 = array31;
                    bool[] array32 = new bool[7] { false, false, false, false, false, true, false };
                    bool[] _param_shares10 = array32;
                    object left9 = NewLateBinding.LateGet(ptr13, null, "InsertTableAnnotation2", args10, null, null, array32);
                    if (_param_shares10[5])
                        csh = (short)Conversions.ChangeType(RuntimeHelpers.GetObjectValue(RuntimeHelpers.GetObjectValue(array29[5])), typeof(short));
                    TableAnnotation tblData = (TableAnnotation)left9;

                    //TextHorizontalJustification is 0=left(default), 1=center, 2=right
                    csh = 0;
                    short sh = 0;
                    short pos = default;
                    short str1 = default;
                    short str2 = default;
                    // This starts at -2 so that the first label position pos = i + 3 is 1, the
                    // start of the string. After each row, i holds the closing quote, so the next
                    // label starts 3 characters after it.
                    short i = -2;
                    tblData.BorderLineWeight = 1;  //GT2017 (1/13/17)
                    tblData.TextHorizontalJustification = 1;    //GT2017 (3/3/17) center text
                    // Parsing stops once fewer than about 5 characters remain past the last
                    // closing quote. This keeps a short trailing remainder from producing a row.
                    while (((int)sh + 5) < strTest.Length)
                    {
                        pos = (short)((int)i + 3);
                        str1 = (short)Strings.InStr(((int)pos + 1), strTest, ":", CompareMethod.Binary);
                        // The value column starts at the next marker after the label's colon, so
                        // the marker text itself lands in column 1.
                        str2 = (short)Strings.InStr(((int)str1 + 1), strTest, "$PRPSHEET:", CompareMethod.Binary);
                        // The value ends at the next pair of double quotes. The search starts just
                        // after the previous row's closing quote.
                        sh = (short)Strings.InStr(((int)sh + 1), strTest, "\"", CompareMethod.Binary);
                        i = (short)Strings.InStr(((int)sh + 1), strTest, "\"", CompareMethod.Binary);
                        csh = (short)((int)csh + 1);

                        // The colon position is searched again from pos. If no colon is found, the
                        // label runs to the end of the string.
                        str1 = (short)Strings.InStr(((int)pos + 1), strTest, ":", CompareMethod.Binary);
                        if (str1 == 0)
                            str1 = (short)strTest.Length;
                        // If no closing quote is found, the value runs to the end of the string.
                        if (i == 0)
                            i = (short)strTest.Length;

                        // Column 0 holds the text from pos up to, but not including, the colon.
                        tblData[cs, 0] = Strings.Mid(strTest, pos, checked((short)(str1 - pos)));
                        // Column 1 holds the text from the marker through the closing quote,
                        // inclusive.
                        tblData[cs, 1] = Strings.Mid(strTest, str2, checked((short)(i - str2) + 1));
                        cs = (short)((int)cs + 1);
                        // The next quote search begins after this row's closing quote. The while
                        // condition also tests against this value.
                        sh = (short)(i + 1);
                    }
                }
            }
        }

        //===========new method added 8/3/16
        public static bool AnnotationType(object objIN)
        {
            // This returns true only for the nine Annotation* types that InsertAnnotations knows
            // how to call. Any other selection, including null, returns false.
            if (objIN is GearTeq.AnnotationBeltPulley)
            {
            }
            else if (objIN is GearTeq.AnnotationBevel)
            {
            }
            else if (objIN is GearTeq.AnnotationGearBelt)
            {
            }
            else if (objIN is GearTeq.AnnotationSplineExternal)
            {
            }
            else if (objIN is GearTeq.AnnotationSplineInternal)
            {
            }
            else if (objIN is GearTeq.AnnotationSprocket)
            {
            }
            else if (objIN is GearTeq.AnnotationSpur)
            {
            }
            else if (objIN is GearTeq.AnnotationWorm)
            {
            }
            else if (objIN is GearTeq.AnnotationACME)
            {
            }
            else
            {
                return false;
            }
            return true;
        }


        //============

        // Added swMateAlign_e to support new supress() interface.
        // Added these to ease support for multiple versions, still not complete, nor pretty.

        public enum swMateType_e
        {
            swMateCOINCIDENT = 0,
            swMateCONCENTRIC = 1,
            swMatePERPENDICULAR = 2,
            swMatePARALLEL = 3,
            swMateTANGENT = 4,
            swMateDISTANCE = 5,
            swMateANGLE = 6,
            swMateUNKNOWN = 7,
            swMateSYMMETRIC = 8,
            swMateCAMFOLLOWER = 9,
            swMateGEAR = 10,
            swMateScrew = 17,

        }

        public enum swUserPreferenceStringValue_e
        {
            swDefaultTemplatePart = 8,

        }

        public enum swMateAlign_e
        {
            swMateAlignALIGNED = 0,
            swMateAlignANTI_ALIGNED = 1,
            swMateAlignCLOSEST = 2,
        }

        public enum swCustomInfoType_e
        {
            swCustomInfoUnknown = 0,
            swCustomInfoText = 30,
            swCustomInfoDate = 64,
            swCustomInfoNumber = 3,
            swCustomInfoDouble = 5,
            swCustomInfoYesOrNo = 11,
        }

        //end of class

    }

}
