/*
 * Holds the sizing form's state and writes its output. Each member, pinion and gear, has an APSpur
 * options object and a SpurSizing calculator built on it together with that member's teeth box.
 * The option handlers write flags into both APSpur objects, recalculate both calculators, and then
 * UpdateTextBoxes copies the results onto the screen. Load sets the controls from stored options
 * with blnIsLoading raised, so those handlers store flags without recalculating. CreateDataFile
 * asks for a path, and WriteDataFile writes one row per figure.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;

namespace GearTeq
{
    public partial class frmSizing
    {
        /// <summary>True while the form loads its values, so the options do not recalculate.</summary>
        public bool blnIsLoading;
        /// <summary>
        /// The option handlers always give this object and objAPSpurGear the same method and
        /// hob-tip values.
        /// </summary>
        public APSpur objAPSpurPinion = new APSpur();
        public APSpur objAPSpurGear = new APSpur();
        public SpurSizing mySpurSizingp;
        public SpurSizing mySpurSizingg;
        /// <summary>The load-distribution factor of the assembly position chosen.</summary>
        public double dblKm;

        public frmSizing()
        {
            InitializeComponent();
            // Built after InitializeComponent, so each calculator gets the teeth box the form
            // actually holds.
            mySpurSizingp = new SpurSizing(this, objAPSpurPinion, txtTeethP);
            mySpurSizingg = new SpurSizing(this, objAPSpurGear, txtTeethG);
        }

        private void frmSizing_Load(object sender, EventArgs e)
        {
            blnIsLoading = true;
            Startup.objGearTeq.blnSizingIsHandleCreated = true;
            cboMaterials.SelectedIndex = 0;
            // When this changes the selection, SelectedIndexChanged sets dblKm from the first
            // assembly position before any calculation runs.
            cboAssyPositions.SelectedIndex = 0;
            ckbShowParabolic.Checked = Default1.objOptions.blnShowParabolic;
            // The checkboxes mirror the pinion's flags; the handlers keep the gear's flags equal
            // to them.
            chkUseAlternativeSizingMethod.Checked = objAPSpurPinion.intSpurSizingMethod == 1;
            chkUseHobTip.Checked = objAPSpurPinion.intUseHobTipAsMinRadius == 1;
            // Cleared last, so checkbox changes made after loading recalculate at once.
            blnIsLoading = false;
        }

        public void SelectAssyPossition(string position)
        {
            // AssyPositions and LoadDistribution are read as parallel arrays: the position's index
            // in the first picks its factor from the second.
            dblKm = SpurSizing.LoadDistribution[Array.IndexOf(SpurSizing.AssyPositions, position)];
        }

        public void UpdateTextBoxes()
        {
            // Face width gets three decimals, stress whole psi and safety two; WriteDataFile uses
            // the same formats, so screen and file agree.
            txtFaceWidthP.Text = mySpurSizingp.dblFaceWidth.ToString("0.000");
            txtFaceWidthG.Text = mySpurSizingg.dblFaceWidth.ToString("0.000");
            txtStressP.Text = mySpurSizingp.dblBendingStress.ToString("0");
            txtStressG.Text = mySpurSizingg.dblBendingStress.ToString("0");
            txtSafetyP.Text = mySpurSizingp.dblSafetyFactor.ToString("0.00");
            txtSafetyG.Text = mySpurSizingg.dblSafetyFactor.ToString("0.00");
        }

        public void CreateDataFile(DataFileType type)
        {
            using (SaveFileDialog dlg = new SaveFileDialog())
            {
                dlg.Title = "Data File";
                // Any type other than Excel or Text gets the CSV filter.
                dlg.Filter = type == DataFileType.Excel ? "Excel file (*.xls)|*.xls" : type == DataFileType.Text ? "Text file (*.txt)|*.txt" : "CSV file (*.csv)|*.csv";
                // Cancelling writes nothing, and the dialog is disposed either way.
                if (dlg.ShowDialog(this) == DialogResult.OK)
                    WriteDataFile(type, dlg.FileName);
            }
        }

        /// <summary>
        /// Writes both members' inputs and results, a line a figure: comma separated for CSV, tab
        /// separated for Excel, which opens such a .xls, and in aligned columns for Text.
        /// </summary>
        public void WriteDataFile(DataFileType type, string fileName)
        {
            SpurSizing p = mySpurSizingp, g = mySpurSizingg;
            // Each row is label, pinion value, gear value. Material repeats the one combo's text
            // for both members; inputs use the default ToString, and results use the screen's
            // formats.
            List<string[]> rows = new List<string[]>
            {
                new[] { "Spur sizing", "Pinion", "Gear" },
                new[] { "Teeth", objAPSpurPinion.intTeeth.ToString(), objAPSpurGear.intTeeth.ToString() },
                new[] { "Transmitted load (lbf)", p.dblLoad.ToString(), g.dblLoad.ToString() },
                new[] { "Diametral pitch (1/in)", p.dblDiametralPitch.ToString(), g.dblDiametralPitch.ToString() },
                new[] { "Material", cboMaterials.Text, cboMaterials.Text },
                new[] { "Allowable stress (psi)", p.dblAllowableStress.ToString(), g.dblAllowableStress.ToString() },
                new[] { "Load distribution factor", p.dblKm.ToString(), g.dblKm.ToString() },
                new[] { "Lewis form factor", p.dblLewisY.ToString("0.000"), g.dblLewisY.ToString("0.000") },
                new[] { "Stress concentration factor", p.dblKf.ToString("0.000"), g.dblKf.ToString("0.000") },
                new[] { "Face width (in)", p.dblFaceWidth.ToString("0.000"), g.dblFaceWidth.ToString("0.000") },
                new[] { "Bending stress (psi)", p.dblBendingStress.ToString("0"), g.dblBendingStress.ToString("0") },
                new[] { "Safety factor", p.dblSafetyFactor.ToString("0.00"), g.dblSafetyFactor.ToString("0.00") }
            };
            // This constructor creates or overwrites the file, so writing twice to one path leaves
            // only the second content.
            using (StreamWriter writer = new StreamWriter(fileName))
            {
                foreach (string[] row in rows)
                {
                    // In Text, labels pad to 30 and each value is right-aligned in 14, e.g.
                    // "Teeth" plus 25 spaces, then 12 spaces and "20"; longer values are not cut,
                    // so their columns shift.
                    if (type == DataFileType.CSV)
                        writer.WriteLine(string.Join(",", row));
                    else if (type == DataFileType.Excel)
                        writer.WriteLine(string.Join("\t", row));
                    else
                        writer.WriteLine(row[0].PadRight(30) + row[1].PadLeft(14) + row[2].PadLeft(14));
                }
            }
        }
    }
}
