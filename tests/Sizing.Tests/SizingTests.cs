/*
 * Drives the sizing form as a user would and checks its text boxes against stresses worked out
 * independently. Each test gets a fresh main form and sizing form from the constructor, with a
 * load of 500 typed in, and Dispose releases both. Lewis gives the expected bending stress
 * W·P·Km·factor/(F·Y). Parallel runs are turned off because the forms publish through the static
 * Startup.objGearTeq and Default1.objOptions.
 */
using System;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using GearTeq;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class SizingTests : IDisposable
{
    // Defaults of the screen: P 8, F 1.5 in, 20 and 40 teeth, cast iron (8000 psi), Km 1.3.
    private const double Load = 500, P = 8, F = 1.5, Km = 1.3, CastIron = 8000;
    /// <summary>
    /// YGear lies 2/5 of the way between two neighbouring table values, the factor the
    /// interpolation test below expects for 40 teeth.
    /// </summary>
    private static readonly double YPinion = 0.322, YGear = 0.384 + (0.397 - 0.384) * 2 / 5;
    private readonly frmSizing form;

    public SizingTests()
    {
        Default1.objOptions = new Options();
        Startup.objGearTeq = new frmGearTeq();
        Startup.objGearTeq.Show();
        form = new frmSizing();
        form.Show();
        form.txtLoadPAp.Text = Load.ToString();
    }

    public void Dispose()
    {
        form.Dispose();
        Startup.objGearTeq.Dispose();
    }

    private static double Lewis(double y, double factor = 1)
    {
        // E.g. for the pinion, 500·8·1.3/(1.5·0.322) = 5200/0.483 ≈ 10766 psi, so cast iron's
        // safety factor is 8000/10766 ≈ 0.74.
        return Load * P * Km * factor / (F * y);
    }

    [Fact]
    public void RecalculateSizesBothMembersFromTheInputsShown()
    {
        // Show ran Load, which raised the flag.
        Assert.True(Startup.objGearTeq.blnSizingIsHandleCreated);
        form.Button1.PerformClick();
        Assert.Equal(Lewis(YPinion).ToString("0"), form.txtStressP.Text);
        Assert.Equal(Lewis(YGear).ToString("0"), form.txtStressG.Text);
        Assert.Equal((CastIron / Lewis(YPinion)).ToString("0.00"), form.txtSafetyP.Text);
        Assert.Equal("1.500", form.txtFaceWidthG.Text);

        form.cboMaterials.SelectedIndex = 2;
        // Index 2 is expected to give 20000 psi allowable and Km 2.2 in place of 1.3.
        form.cboAssyPositions.SelectedIndex = 2;
        form.Button1.PerformClick();
        Assert.Equal(Lewis(YPinion, 2.2 / 1.3).ToString("0"), form.txtStressP.Text);
        Assert.Equal((20000 / Lewis(YPinion, 2.2 / 1.3)).ToString("0.00"), form.txtSafetyP.Text);

        // Close raises FormClosing, which clears the flag.
        form.Close();
        Assert.False(Startup.objGearTeq.blnSizingIsHandleCreated);
    }

    [Fact]
    public void EachOptionChangesTheResultsAtOnce()
    {
        form.Button1.PerformClick();

        // The tooth at its minimum thickness, thinner by 0.02 / P: Y goes with its square.
        form.chbMinimumToothThickness.Checked = true;
        // (1.5708/1.5508)² ≈ 1.026, so the pinion stress rises about 2.6 %.
        double thin = Math.Pow((Math.PI / 2) / (Math.PI / 2 - 0.02), 2);
        Assert.Equal(Lewis(YPinion, thin).ToString("0"), form.txtStressP.Text);
        form.chbMinimumToothThickness.Checked = false;

        // The hob tip radius 0.3 / P in the fillet raises the stress by Kf (Dolan and Broghamer).
        form.chkUseHobTip.Checked = true;
        Assert.Equal(1, form.objAPSpurGear.intUseHobTipAsMinRadius);
        // kf ≈ 0.18 + 1.282·0.851 ≈ 1.27.
        double kf = 0.18 + Math.Pow((Math.PI / 2) / 0.3, 0.15) * Math.Pow((Math.PI / 2) / 2.25, 0.45);
        Assert.Equal(Lewis(YGear, kf).ToString("0"), form.txtStressG.Text);
        form.chkUseHobTip.Checked = false;

        // The alternative method sizes the face width that brings the stress to the allowable.
        form.chkUseAlternativeSizingMethod.Checked = true;
        Assert.Equal(1, form.objAPSpurPinion.intSpurSizingMethod);
        // Face width becomes 10766·1.5/8000 ≈ 2.019 in, which brings the stress to 8000 and the
        // safety factor to 1.00.
        Assert.Equal((Lewis(YPinion) * F / CastIron).ToString("0.000"), form.txtFaceWidthP.Text);
        Assert.Equal("8000", form.txtStressP.Text);
        Assert.Equal("1.00", form.txtSafetyG.Text);

        form.ckbShowParabolic.Checked = true;
        Assert.True(Default1.objOptions.blnShowParabolic);
    }

    [Fact]
    public void OptionsSetWhileLoadingWaitForTheNextRecalculation()
    {
        // Set by hand, as Load does, so the handler only stores the flag; the face-width box stays
        // empty because nothing has been calculated.
        form.blnIsLoading = true;
        form.chkUseAlternativeSizingMethod.Checked = true;
        Assert.Equal(1, form.objAPSpurGear.intSpurSizingMethod);
        Assert.Equal("", form.txtFaceWidthP.Text);
    }

    [Fact]
    public void TheWheelIsSwallowedOverTheScreenAndItsMaterialBoxWhateverArgumentsMonoPasses()
    {
        // OnMouseWheel is protected, so reflection calls it. On the combo it raises MouseWheel,
        // whose handler forwards to the form's override; plain MouseEventArgs must pass without
        // error, and only the handled kind gets marked.
        MethodInfo onMouseWheel = typeof(Control).GetMethod("OnMouseWheel", BindingFlags.NonPublic | BindingFlags.Instance);
        MouseEventArgs plain = new MouseEventArgs(MouseButtons.None, 0, 5, 5, -120);
        HandledMouseEventArgs handled = new HandledMouseEventArgs(MouseButtons.None, 0, 5, 5, -120);
        onMouseWheel.Invoke(form, new object[] { plain });
        onMouseWheel.Invoke(form.cboMaterials, new object[] { plain });
        onMouseWheel.Invoke(form.cboMaterials, new object[] { handled });
        Assert.True(handled.Handled);
    }

    [Fact]
    public void TheLewisFormFactorIsInterpolatedBetweenToothCountsAndHeldAtTheEnds()
    {
        Assert.Equal(0.245, SpurSizing.LewisFormFactor(10));
        Assert.Equal(0.322, SpurSizing.LewisFormFactor(20));
        Assert.Equal(YGear, SpurSizing.LewisFormFactor(40), 9);
        Assert.Equal(0.480, SpurSizing.LewisFormFactor(1000));
    }

    [Fact]
    public void ADataFileOfEachTypeHoldsBothMembersInputsAndResults()
    {
        form.Button1.PerformClick();
        // GetTempFileName creates the file, and each WriteDataFile overwrites it, so every
        // assertion reads one format only.
        string file = Path.GetTempFileName(), p = Lewis(YPinion).ToString("0"), g = Lewis(YGear).ToString("0");
        form.WriteDataFile(DataFileType.CSV, file);
        Assert.Contains("Teeth,20,40", File.ReadAllLines(file));
        Assert.Contains("Bending stress (psi)," + p + "," + g, File.ReadAllLines(file));
        form.WriteDataFile(DataFileType.Excel, file);
        Assert.Contains("Bending stress (psi)\t" + p + "\t" + g, File.ReadAllLines(file));
        form.WriteDataFile(DataFileType.Text, file);
        Assert.Contains("Teeth".PadRight(30) + "20".PadLeft(14) + "40".PadLeft(14), File.ReadAllLines(file));
        File.Delete(file);
    }
}
