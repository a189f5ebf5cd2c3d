/*
 * Builds the spur sizing screen in code. InitializeComponent creates the menus, the input and
 * result boxes and the option checkboxes, places them with Place and Check, and wires each
 * control's event to a handler of this class. The controls are internal fields so that SpurSizing
 * can read the inputs through its form reference.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace GearTeq
{
    // The form's controls, laid out and wired to their handlers.
    public partial class frmSizing
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            // components stays null unless something adds to it. When disposing is false, only the
            // base cleanup runs.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.menuStrip1 = new MenuStrip();
            this.mnuTools = new ToolStripMenuItem("Tools");
            this.mnuToolsCreateDataSheet = new ToolStripMenuItem("Create Data Sheet");
            this.mnuToolsDataFile = new ToolStripMenuItem("Data File");
            this.mnuToolsDataExcellFile = new ToolStripMenuItem("Excel");
            this.mnuToolsDataTextFile = new ToolStripMenuItem("Text");
            this.mnuToolsDataCSV = new ToolStripMenuItem("CSV");
            this.mnuHelp = new ToolStripMenuItem("Help");
            this.mnuHelpPDF = new ToolStripMenuItem("Spur Sizing (PDF)");
            this.txtLoadPAp = new TextBox();
            this.txtDiametralPitch = new TextBox();
            this.txtFaceWidth = new TextBox();
            this.cboMaterials = new ComboBox();
            this.cboAssyPositions = new ComboBox();
            this.txtTeethP = new TextBox();
            this.txtTeethG = new TextBox();
            this.txtFaceWidthP = new TextBox();
            this.txtFaceWidthG = new TextBox();
            this.txtStressP = new TextBox();
            this.txtStressG = new TextBox();
            this.txtSafetyP = new TextBox();
            this.txtSafetyG = new TextBox();
            this.ckbShowParabolic = new CheckBox();
            this.chbMinimumToothThickness = new CheckBox();
            this.chkUseAlternativeSizingMethod = new CheckBox();
            this.chkUseHobTip = new CheckBox();
            this.Button1 = new Button();
            this.menuStrip1.SuspendLayout();
            this.SuspendLayout();
            //
            // menuStrip1
            //
            this.mnuTools.DropDownItems.AddRange(new ToolStripItem[] { this.mnuToolsCreateDataSheet, this.mnuToolsDataFile });
            this.mnuToolsDataFile.DropDownItems.AddRange(new ToolStripItem[] { this.mnuToolsDataExcellFile, this.mnuToolsDataTextFile, this.mnuToolsDataCSV });
            this.mnuHelp.DropDownItems.Add(this.mnuHelpPDF);
            this.menuStrip1.Items.AddRange(new ToolStripItem[] { this.mnuTools, this.mnuHelp });
            this.menuStrip1.Name = "menuStrip1";
            this.mnuToolsCreateDataSheet.Click += new EventHandler(this.mnuToolsCreateDataSheet_Click);
            this.mnuToolsDataExcellFile.Click += new EventHandler(this.mnuToolsDataExcellFile_Click);
            this.mnuToolsDataTextFile.Click += new EventHandler(this.mnuToolsDataTextFile_Click);
            this.mnuToolsDataCSV.Click += new EventHandler(this.mnuToolsDataCSV_Click);
            this.mnuHelpPDF.Click += new EventHandler(this.mnuHelpPDF_Click);
            //
            // The pair's inputs
            //
            this.Place(this.txtLoadPAp, "Transmitted load Wt (lbf)", 12, 40, 120);
            this.Place(this.txtDiametralPitch, "Diametral pitch P (1/in)", 12, 68, 120);
            this.Place(this.txtFaceWidth, "Face width F (in)", 12, 96, 120);
            this.Place(this.cboMaterials, "Material", 12, 124, 200);
            this.Place(this.cboAssyPositions, "Assembly position", 12, 152, 200);
            this.txtDiametralPitch.Text = "8";
            this.txtFaceWidth.Text = "1.5";
            this.cboMaterials.DropDownStyle = ComboBoxStyle.DropDownList;
            this.cboMaterials.Items.AddRange(SpurSizing.Materials);
            this.cboMaterials.SelectedIndexChanged += new EventHandler(this.cboMaterials_SelectedIndexChanged);
            this.cboMaterials.MouseWheel += new MouseEventHandler(this.cboMaterials_MouseWheel);
            this.cboAssyPositions.DropDownStyle = ComboBoxStyle.DropDownList;
            this.cboAssyPositions.Items.AddRange(SpurSizing.AssyPositions);
            this.cboAssyPositions.SelectedIndexChanged += new EventHandler(this.cboAssyPositions_SelectedIndexChanged);
            this.txtLoadPAp.TextChanged += new EventHandler(this.txtLoadPAp_TextChanged);
            //
            // Each member: pinion left, gear right
            //
            this.Controls.Add(new Label { Text = "Pinion", Location = new Point(180, 190), AutoSize = true });
            this.Controls.Add(new Label { Text = "Gear", Location = new Point(300, 190), AutoSize = true });
            this.Place(this.txtTeethP, "Teeth", 12, 212, 100);
            this.Place(this.txtFaceWidthP, "Face width (in)", 12, 240, 100);
            this.Place(this.txtStressP, "Bending stress (psi)", 12, 268, 100);
            this.Place(this.txtSafetyP, "Safety factor", 12, 296, 100);
            this.Place(this.txtTeethG, null, 132, 212, 100);
            this.Place(this.txtFaceWidthG, null, 132, 240, 100);
            this.Place(this.txtStressG, null, 132, 268, 100);
            this.Place(this.txtSafetyG, null, 132, 296, 100);
            this.txtTeethP.Text = "20";
            this.txtTeethG.Text = "40";
            this.txtFaceWidthP.ReadOnly = this.txtFaceWidthG.ReadOnly = true;
            this.txtStressP.ReadOnly = this.txtStressG.ReadOnly = true;
            this.txtSafetyP.ReadOnly = this.txtSafetyG.ReadOnly = true;
            //
            // Options
            //
            this.Check(this.ckbShowParabolic, "Show parabolic tooth", 40, this.ckbShowParabolic_CheckedChanged);
            this.Check(this.chbMinimumToothThickness, "Minimum tooth thickness", 68, this.chbMinimumToothThickness_CheckedChanged);
            this.Check(this.chkUseAlternativeSizingMethod, "Size the face width", 96, this.chkUseAlternativeSizingMethod_CheckedChanged);
            this.Check(this.chkUseHobTip, "Hob tip radius as fillet radius", 124, this.chkUseHobTip_CheckedChanged);
            //
            // Button1
            //
            this.Button1.Location = new Point(430, 290);
            this.Button1.Name = "Button1";
            this.Button1.Size = new Size(120, 28);
            this.Button1.Text = "Recalculate";
            this.Button1.Click += new EventHandler(this.Button1_Click);
            this.Controls.Add(this.Button1);
            //
            // frmSizing
            //
            this.ClientSize = new Size(620, 340);
            this.Controls.Add(this.menuStrip1);
            this.MainMenuStrip = this.menuStrip1;
            this.Name = "frmSizing";
            this.Text = "Spur Sizing";
            this.Load += new EventHandler(this.frmSizing_Load);
            this.FormClosing += new FormClosingEventHandler(this.frmSizing_FormClosing);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        // Adds a box at x + 168 with its label, if any, at x.
        private void Place(Control box, string label, int x, int y, int width)
        {
            // With a null label only the box is added, as for the gear column: Place(txtTeethG,
            // null, 132, 212, 100) puts the box at x 300, under the Gear heading.
            if (label != null)
                this.Controls.Add(new Label { Text = label, Location = new Point(x, y + 3), AutoSize = true });
            box.Location = new Point(x + 168, y);
            box.Size = new Size(width, 21);
            this.Controls.Add(box);
        }

        private void Check(CheckBox box, string text, int y, EventHandler handler)
        {
            box.Text = text;
            // All option checkboxes share the column at x 430 and are stacked by the y passed in.
            box.Location = new Point(430, y);
            box.Size = new Size(180, 24);
            box.CheckedChanged += handler;
            this.Controls.Add(box);
        }

        internal MenuStrip menuStrip1;
        internal ToolStripMenuItem mnuTools;
        internal ToolStripMenuItem mnuToolsCreateDataSheet;
        internal ToolStripMenuItem mnuToolsDataFile;
        internal ToolStripMenuItem mnuToolsDataExcellFile;
        internal ToolStripMenuItem mnuToolsDataTextFile;
        internal ToolStripMenuItem mnuToolsDataCSV;
        internal ToolStripMenuItem mnuHelp;
        internal ToolStripMenuItem mnuHelpPDF;
        internal TextBox txtLoadPAp;
        internal TextBox txtDiametralPitch;
        internal TextBox txtFaceWidth;
        internal ComboBox cboMaterials;
        internal ComboBox cboAssyPositions;
        internal TextBox txtTeethP;
        internal TextBox txtTeethG;
        internal TextBox txtFaceWidthP;
        internal TextBox txtFaceWidthG;
        internal TextBox txtStressP;
        internal TextBox txtStressG;
        internal TextBox txtSafetyP;
        internal TextBox txtSafetyG;
        internal CheckBox ckbShowParabolic;
        internal CheckBox chbMinimumToothThickness;
        internal CheckBox chkUseAlternativeSizingMethod;
        internal CheckBox chkUseHobTip;
        internal Button Button1;
    }
}
