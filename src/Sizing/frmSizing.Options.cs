/*
 * Handles option controls on the sizing form. Checkbox handlers write flags into global options or
 * into both objAPSpurGear and objAPSpurPinion. Most handlers then rerun both sizing calculations,
 * refresh the text boxes and redraw the main screen, unless blnIsLoading is set. The main window
 * shows a wait cursor during the work and gets its earlier cursor back afterwards.
 */
using System;
using System.Windows.Forms;

namespace GearTeq
{
	public partial class frmSizing : System.Windows.Forms.Form
	{
		void Button1_Click(System.Object sender, System.EventArgs e)
		{
			// Both sizings are recalculated before UpdateTextBoxes, so the boxes show fresh
			// results. This button has no blnIsLoading guard.
			mySpurSizingp.Recalculate();
			mySpurSizingg.Recalculate();
			UpdateTextBoxes();
		}

		void ckbShowParabolic_CheckedChanged(System.Object sender, System.EventArgs e)
		{
			Cursor objCursor;
			
			// The current cursor is saved so it can be restored, whatever it was.
			objCursor = Startup.objGearTeq.Cursor;
			Startup.objGearTeq.Cursor = Cursors.WaitCursor;

			if (((CheckBox)sender).Checked)
			{
				Default1.objOptions.blnShowParabolic = true;
			}
			else
			{
				Default1.objOptions.blnShowParabolic = false;
			}
			Startup.objGearTeq.Cursor = objCursor;
			
			
			// The screen is redrawn only once the form's handle exists, so this flag can change
			// during setup without a repaint.
			if (this.IsHandleCreated)
				Startup.objGearTeq.picScreen.Refresh();
		}

		void chbMinimumToothThickness_CheckedChanged(System.Object sender, System.EventArgs e)
		{
			Cursor objCursor;
			
			// The recalculation is skipped while the form is loading.
			if (blnIsLoading == false)
			{
				objCursor = Startup.objGearTeq.Cursor;
				Startup.objGearTeq.Cursor = Cursors.WaitCursor;
					mySpurSizingp.Recalculate();
					mySpurSizingg.Recalculate();
					UpdateTextBoxes();
				Startup.objGearTeq.picScreen.Refresh();
				Startup.objGearTeq.Cursor = objCursor;
			}
		}

		void chkUseAlternativeSizingMethod_CheckedChanged(System.Object sender, System.EventArgs e)
		{
			Cursor objCursor;
			
			
			
			// The flag is written even while blnIsLoading is true. Only the recalculation and
			// redraw are skipped.
			if (((CheckBox)sender).Checked)
			{
				
				objAPSpurGear.intSpurSizingMethod = 1;
				objAPSpurPinion.intSpurSizingMethod = 1;
			}
			else
			{
				objAPSpurGear.intSpurSizingMethod = 0;
				objAPSpurPinion.intSpurSizingMethod = 0;
			}
			
			
			if (blnIsLoading == false)
			{
				objCursor = Startup.objGearTeq.Cursor;
				Startup.objGearTeq.Cursor = Cursors.WaitCursor;
					mySpurSizingp.Recalculate();
					mySpurSizingg.Recalculate();
					UpdateTextBoxes();

				Startup.objGearTeq.picScreen.Refresh();
				Startup.objGearTeq.Cursor = objCursor;
			}
		}

		void chkUseHobTip_CheckedChanged(System.Object sender, System.EventArgs e)
		{
			Cursor objCursor;
			
			
			
			// Both objects get 1 when checked and 0 when unchecked, before any recalculation reads
			// them.
			if (((CheckBox)sender).Checked)
			{
				
				objAPSpurGear.intUseHobTipAsMinRadius = 1;
				objAPSpurPinion.intUseHobTipAsMinRadius = 1;
			}
			else
			{
				objAPSpurGear.intUseHobTipAsMinRadius = 0;
				objAPSpurPinion.intUseHobTipAsMinRadius = 0;
			}
			
			
			if (blnIsLoading == false)
			{
				objCursor = Startup.objGearTeq.Cursor;
				Startup.objGearTeq.Cursor = Cursors.WaitCursor;
					mySpurSizingp.Recalculate();
					mySpurSizingg.Recalculate();
					UpdateTextBoxes();
				
				Startup.objGearTeq.picScreen.Refresh();
				Startup.objGearTeq.Cursor = objCursor;
			}
		}

		void txtLoadPAp_TextChanged(System.Object sender, System.EventArgs e)
		{
		}
	}
}
