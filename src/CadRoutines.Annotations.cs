/*
 * Builds a text of gear data for the component active in GearTeq and places it on the active
 * SOLIDWORKS drawing, either as one note or as a two-column table. InsertAnnotations first finds
 * or attaches to SOLIDWORKS and checks that a drawing with an active view is open. It then checks,
 * through AnnotationType, that the grid's selected object is an annotation selector. It calls that
 * object's annotation builder by late binding and inserts the returned text. The enums after these
 * methods give local numeric codes named after SOLIDWORKS enumerations.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

using System;

using SldWorks;

using System.Linq;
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

            // GetCAD may return null, in which case the block below tries to attach to a running
            // SOLIDWORKS session instead.
            SldWorks.SldWorks swApp = (SldWorks.SldWorks)GetCAD();

            // Prefix handed to the annotation builder by reference; the table branch later
            // searches the built text for this same marker.
            strOUT = "$PRPSHEET:";

            if (swApp == null)
            {   // Sldworks is not already initiated
                try
                {
                    // GetObject with no path and a class name attaches to a session that is
                    // already running and throws if none exists, so SOLIDWORKS is never started
                    // here.
                    swApp = (SldWorks.SldWorks)Interaction.GetObject(null, "Sldworks.application");
                    swApp.Visible = true;
                }
                catch (Exception)
                {
                    try
                    {
                        // swApp is still null on this path, so this call throws, and the inner
                        // handler swallows that exception.
                        swApp.Visible = true;
                    }
                    catch (Exception)
                    {
                    }
                }
            }

            // Reached when neither GetCAD nor GetObject produced a session; every failure below
            // reports in a message box and returns without changing anything.
            if (swApp == null)
            {
                MessageBox.Show("SOLIDWORKS is not running.  Start SOLIDWORKS and open the drawing file.", "GearTeq", MessageBoxButtons.OK);
                return;
            }

            swModel = swApp.ActiveDoc;
            if (swModel == null)
            {
                MessageBox.Show("There is no document open in SOLIDWORKS.  Open the drawing file in SOLIDWORKS.", "GearTeq", MessageBoxButtons.OK);
                return;
            }

            // Uses a type test against the interop DrawingDoc interface, so parts and assemblies
            // are rejected before any drawing-only member is called.
            if (swModel is DrawingDoc)
            {
                // Late-bound read of the drawing's active view; it is only checked for null here
                // and is not used later.
                swView = NewLateBinding.LateGet(swModel, null, "ActiveDrawingView", new object[0], null, null, null);
                if (swView == null)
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

            // The annotation source is whatever object the GearTeq property grid currently shows,
            // which is why the selector must be open.
            objAnnotation = Startup.objGearTeq.grdData.SelectedObject;

            // AnnotationType only tests the object's class; the branches below choose the builder
            // call from the active component's type, not from the selector's type.
            if (AnnotationType(objAnnotation))
            {
            }
            else
            {
                MessageBox.Show("The 'Annotation Selector' for the GearTeq component must be active.\r\n" +
                                        "Activate the GearTeq component and select from the menu CAD>Annotation Selector.", "GearTeq", MessageBoxButtons.OK);
                return;
            }

            // Stays empty if the active component matches none of the branches, so an empty note
            // or table is produced.
            strTest = "";
            //' use annotation object below
            if (Default1.objActiveComponent is Spur)
            {
                Spur spur = (Spur)Default1.objActiveComponent;
                // Spur passes three by-reference arguments: the prefix, whether the helical angle
                // exceeds 0.0002 (so near-zero angles count as spur), and the external, internal
                // or rack kind.
                object[] args = new object[3] { strOUT, spur.dblHelicalAngle > 0.0002, spur.External_Internal_Rack };

                // Entries 0 and 2 ask the late binder to copy the callee's by-reference changes
                // back into args; entry 1 is a computed value and is not copied back.
                bool[] copyBack = new bool[] { true, false, true };
                object result = NewLateBinding.LateGet(objAnnotation, null, "CreateAnnotationString", args, null, null, copyBack);

                if (copyBack[0])
                    strOUT = (string)Conversions.ChangeType(args[0], typeof(string));
                if (copyBack[2])
                    spur.External_Internal_Rack = (Spur.ExternalInternalRack)Conversions.ChangeType(args[2], typeof(Spur.ExternalInternalRack));

                // The return value, not the by-reference prefix, is the text that gets inserted.
                strTest = Conversions.ToString(result);
            }
            else if (Default1.objActiveComponent is GearTeq.Bevel)
            {
                object[] args = new object[1] { strOUT };
                bool[] copyBack = new bool[1] { true };
                object result = NewLateBinding.LateGet(objAnnotation, null, "CreateAnnotationString", args, null, null, copyBack);
                if (copyBack[0])
                    strOUT = (string)Conversions.ChangeType(args[0], typeof(string));
                strTest = Conversions.ToString(result);
            }

            else if (Default1.objActiveComponent is GearTeq.Sprocket)
            {
                object[] args = new object[1] { strOUT };
                bool[] copyBack = new bool[1] { true };
                object result = NewLateBinding.LateGet(objAnnotation, null, "CreateAnnotationString", args, null, null, copyBack);
                if (copyBack[0])
                    strOUT = (string)Conversions.ChangeType(args[0], typeof(string));
                strTest = Conversions.ToString(result);
            }
            else if (Default1.objActiveComponent is GearTeq.BeltPulley)
            {
                object[] args = new object[1] { strOUT };
                bool[] copyBack = new bool[1] { true };
                object result = NewLateBinding.LateGet(objAnnotation, null, "CreateAnnotationString", args, null, null, copyBack);
                if (copyBack[0])
                    strOUT = (string)Conversions.ChangeType(args[0], typeof(string));
                strTest = Conversions.ToString(result);
            }
            else if (Default1.objActiveComponent is GearTeq.GearBelt)
            {
                object[] args = new object[1] { strOUT };
                bool[] copyBack = new bool[1] { true };
                object result = NewLateBinding.LateGet(objAnnotation, null, "CreateAnnotationString", args, null, null, copyBack);
                if (copyBack[0])
                    strOUT = (string)Conversions.ChangeType(args[0], typeof(string));
                strTest = Conversions.ToString(result);
            }
            else if (Default1.objActiveComponent is GearTeq.WormGearSet)
            {
                object[] args = new object[1] { strOUT };
                bool[] copyBack = new bool[1] { true };
                object result = NewLateBinding.LateGet(objAnnotation, null, "CreateAnnotationString", args, null, null, copyBack);
                if (copyBack[0])
                    strOUT = (string)Conversions.ChangeType(args[0], typeof(string));
                strTest = Conversions.ToString(result);
            }
            else if (Default1.objActiveComponent is GearTeq.SplineExternal)
            {
                object[] args = new object[1] { strOUT };
                bool[] copyBack = new bool[1] { true };
                // External and internal splines call differently named builder methods (EXT and
                // INT); the other component types all use CreateAnnotationString with the prefix
                // as their only argument.
                object result = NewLateBinding.LateGet(objAnnotation, null, "CreateAnnotationStringEXT", args, null, null, copyBack);
                if (copyBack[0])
                    strOUT = (string)Conversions.ChangeType(args[0], typeof(string));
                strTest = Conversions.ToString(result);
            }
            else if (Default1.objActiveComponent is GearTeq.SplineInternal)
            {
                object[] args = new object[1] { strOUT };
                bool[] copyBack = new bool[1] { true };
                object result = NewLateBinding.LateGet(objAnnotation, null, "CreateAnnotationStringINT", args, null, null, copyBack);
                if (copyBack[0])
                    strOUT = (string)Conversions.ChangeType(args[0], typeof(string));
                strTest = Conversions.ToString(result);
            }
            else if (Default1.objActiveComponent is GearTeq.ACMEScrewThreadSet)
            {
                object[] args = new object[1] { strOUT };
                bool[] copyBack = new bool[1] { true };
                object result = NewLateBinding.LateGet(objAnnotation, null, "CreateAnnotationString", args, null, null, copyBack);
                if (copyBack[0])
                    strOUT = (string)Conversions.ChangeType(args[0], typeof(string));
                strTest = Conversions.ToString(result);
            }

            if (AsText)
            {
                // Only the first argument, the note text, comes from this code; the flags and
                // numbers after it are fixed for every note.
                object[] args = new object[9] { strTest, true, false, 1, 0, 0, 0, 0, 0 };
                bool[] copyBack = new bool[9] { true, false, false, false, false, false, false, false, false };
                NewLateBinding.LateCall(swModel, null, "InsertNewNote3", args, null, null, copyBack, true);
                if (copyBack[0])
                    strTest = (string)Conversions.ChangeType(args[0], typeof(string));
            }
            else
            {
                //tabular
                string cStrOUT = "$PRPSHEET:";

                // Counts the marker occurrences, which gives the number of table rows.
                short csh = default;
                short cs = 0;
                // Checked conversion, so text longer than a short can hold throws
                // OverflowException; text shorter than 11 characters gives a negative bound and no
                // loop passes.
                short lens = (short)checked(strTest.Length - cStrOUT.Length - 1);
                checked
                {
                    for (short cnt = 1; cnt <= lens; cnt += 1)
                    {
                        // Mid is 1-based, hence cnt starts at 1; after a match cnt skips past the
                        // marker so the same occurrence is not counted twice.
                        if (string.CompareOrdinal(Strings.Mid(strTest, cnt, cStrOUT.Length), cStrOUT) == 0)
                        {
                            csh++;
                            cnt = (short)(cnt + cStrOUT.Length);
                        }
                    }

                    // SOLIDWORKS InsertTableAnnotation2 arguments: no anchor point, position 0.1,
                    // 0.1, anchor type 1, no template, csh rows and 2 columns.
                    object[] args = new object[7] { false, 0.1, 0.1, 1, "", csh, 2 };
                    bool[] copyBack = new bool[7] { false, false, false, false, false, true, false };
                    object table = NewLateBinding.LateGet(swModel, null, "InsertTableAnnotation2", args, null, null, copyBack);
                    if (copyBack[5])
                        csh = (short)Conversions.ChangeType(args[5], typeof(short));
                    // Direct cast; a null or non-table result fails at the first property set
                    // below.
                    TableAnnotation tblData = (TableAnnotation)table;

                    //TextHorizontalJustification is 0=left(default), 1=center, 2=right
                    csh = 0;
                    // sh and i hold quote positions; starting i at -2 makes the first label start
                    // at position 1 (i + 3).
                    short sh = 0;
                    short pos = default;
                    short str1 = default;
                    short str2 = default;
                    short i = -2;
                    tblData.BorderLineWeight = 1;  //GT2017 (1/13/17)
                    tblData.TextHorizontalJustification = 1;    //GT2017 (3/3/17) center text
                    // Each pass fills one row and moves sh past the closing quote; the loop ends
                    // once fewer than about five characters remain after it.
                    while ((sh + 5) < strTest.Length)
                    {
                        // Starting at i + 3 skips the closing quote and the two characters after
                        // it, which separate one entry from the next.
                        pos = (short)(i + 3);
                        str1 = (short)Strings.InStr(pos + 1, strTest, ":", CompareMethod.Binary);
                        // str2 finds the marker after the colon, and sh and i then find the
                        // opening and closing quotes of the value.
                        str2 = (short)Strings.InStr(str1 + 1, strTest, cStrOUT, CompareMethod.Binary);
                        sh = (short)Strings.InStr(sh + 1, strTest, "\"", CompareMethod.Binary);
                        i = (short)Strings.InStr(sh + 1, strTest, "\"", CompareMethod.Binary);
                        csh = (short)(csh + 1);

                        str1 = (short)Strings.InStr(pos + 1, strTest, ":", CompareMethod.Binary);
                        // When no colon or closing quote is left, the end of the text is used
                        // instead so the Mid lengths stay valid.
                        if (str1 == 0)
                            str1 = (short)strTest.Length;
                        if (i == 0)
                            i = (short)strTest.Length;

                        // For example, with the text OD:$PRPSHEET:"OD", pos is 1 and str1 is 3, so
                        // column 0 gets "OD".
                        tblData[cs, 0] = Strings.Mid(strTest, pos, checked((short)(str1 - pos)));
                        // In the same example str2 is 4 and i is 17, so column 1 gets the 14
                        // characters from the marker through the closing quote.
                        tblData[cs, 1] = Strings.Mid(strTest, str2, checked((short)(i - str2) + 1));
                        cs = (short)(cs + 1);
                        sh = (short)(i + 1);
                    }
                }
            }
        }

        //===========new method added 8/3/16
        public static bool AnnotationType(object objIN)
        {
            // The type tests return false for null; exactly the nine annotation classes listed
            // give true, and any other type gives false.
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
            /// <summary>
            /// Codes named after SOLIDWORKS swMateType_e; the numbers are not contiguous, since 11
            /// to 16 are not defined and screw is 17.
            /// </summary>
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
            /// <summary>
            /// Only the single member used here is declared, with its numeric code.
            /// </summary>
            swDefaultTemplatePart = 8,

        }

        public enum swMateAlign_e
        {
            /// <summary>
            /// Alignment codes for mates, given locally under the SOLIDWORKS enumeration's name.
            /// </summary>
            swMateAlignALIGNED = 0,
            swMateAlignANTI_ALIGNED = 1,
            swMateAlignCLOSEST = 2,
        }

        public enum swCustomInfoType_e
        {
            /// <summary>
            /// Custom property value types; the numbers are given out of order and are not
            /// contiguous, so each must be written exactly as listed.
            /// </summary>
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
