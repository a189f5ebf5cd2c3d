/*
 * Routes the sizing form's menu and combo-box events to its shared methods. The three data-file
 * menu items each pass their own DataFileType to CreateDataFile. The assembly-position combo hands
 * its text to SelectAssyPossition. The help item opens a PDF from the Documents folder under the
 * startup path. Wheel events on the materials combo end in the form's OnMouseWheel override, which
 * swallows them, and closing the form clears the flag that Load set on the main form.
 */
using System;
using System.CodeDom.Compiler;
using System.Diagnostics;
using System.Windows.Forms;

namespace GearTeq
{
    public partial class frmSizing : Form
    {
        private void mnuToolsCreateDataSheet_Click(object sender, EventArgs e)
        {
        }

        private void mnuToolsDataExcellFile_Click(object sender, EventArgs e)
        {
            this.CreateDataFile(GearTeq.DataFileType.Excel);
        }

        private void mnuToolsDataTextFile_Click(object sender, EventArgs e)
        {
            this.CreateDataFile(GearTeq.DataFileType.Text);
        }

        private void mnuToolsDataCSV_Click(object sender, EventArgs e)
        {
            this.CreateDataFile(GearTeq.DataFileType.CSV);
        }

        private void cboMaterials_MouseWheel(object sender, MouseEventArgs e)
        {
            // Passes the combo's own arguments on, so setting Handled in the override reaches the
            // combo's wheel message.
            this.OnMouseWheel(e);
        }

        private void cboMaterials_SelectedIndexChanged(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Marks the wheel handled only when the arguments are HandledMouseEventArgs; plain
        /// MouseEventArgs pass through untouched. Base is not called, so the form raises no
        /// MouseWheel event of its own.
        /// </summary>
        protected override void OnMouseWheel(MouseEventArgs e)
        {
            HandledMouseEventArgs argse = e as HandledMouseEventArgs;
            if (argse != null) argse.Handled = true;
        }

        private void cboAssyPositions_SelectedIndexChanged(object sender, EventArgs e)
        {
            this.SelectAssyPossition(this.cboAssyPositions.Text);
        }

        private void mnuHelpPDF_Click(object sender, EventArgs e)
        {
            string pdfPath = Application.StartupPath + @"\Documents\SpurSizing.pdf";
            if (System.IO.File.Exists(pdfPath))
            {
                try
                {
                    // Any exception from starting the file is caught and shown as the message
                    // below instead of propagating.
                    Process.Start(pdfPath);
                }
                catch (Exception)
                {
                    MessageBox.Show("The SpurSizing.pdf requires Adobe Acrobat.", "GearTeq", MessageBoxButtons.OK);
                }
            }
            else {
                MessageBox.Show("The " + Application.StartupPath + @"\Documents\SpurSizing.pdf could not be located.", "GearTeq", MessageBoxButtons.OK);
            }
        }

        private void frmSizing_FormClosing(object sender, FormClosingEventArgs e)
        {
            Startup.objGearTeq.blnSizingIsHandleCreated = false;
        }
    }
}
