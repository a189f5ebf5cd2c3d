using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace GearTeq
{
    public enum DataFileType
    {
        Excel,
        Text,
        CSV
    }

    /// <summary>
    /// One member of the spur pair, the pinion or the gear: its sizing options and its tooth count.
    /// </summary>
    public class APSpur
    {
        /// <summary>0 checks the face width entered; 1 sizes the face width instead.</summary>
        public int intSpurSizingMethod;
        /// <summary>1 takes the hob tip radius as the fillet radius of the tooth.</summary>
        public int intUseHobTipAsMinRadius;
        public int intTeeth;
    }

    /// <summary>
    /// The Lewis bending sizing of one member, in inches, pounds and psi:
    /// stress = Wt P Km Kf / (F Y), safety factor = allowable stress / stress.
    /// </summary>
    public class SpurSizing
    {
        public static readonly string[] Materials = { "Cast iron", "Bronze", "Steel 0.20 C" };
        /// <summary>Allowable bending stress of each material, psi.</summary>
        public static readonly double[] AllowableStress = { 8000d, 10000d, 20000d };
        public static readonly string[] AssyPositions = { "Accurate mountings", "Less rigid mountings", "Less than full-face contact" };
        /// <summary>Load-distribution factor Km of each assembly position (faces up to 2 in).</summary>
        public static readonly double[] LoadDistribution = { 1.3d, 1.6d, 2.2d };

        // Lewis form factor Y of 20 degree full-depth teeth by tooth count; between two counts it
        // is interpolated, below the first and above the last it is the nearest one.
        private static readonly int[] FormFactorTeeth = { 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 24, 26, 28, 30, 34, 38, 43, 50, 60, 75, 100, 150, 300, 400 };
        private static readonly double[] FormFactor = { 0.245d, 0.261d, 0.277d, 0.290d, 0.296d, 0.303d, 0.309d, 0.314d, 0.322d, 0.328d, 0.331d, 0.337d, 0.346d, 0.353d, 0.359d, 0.371d, 0.384d, 0.397d, 0.409d, 0.422d, 0.435d, 0.447d, 0.460d, 0.472d, 0.480d };

        private readonly frmSizing form;
        private readonly APSpur member;
        private readonly TextBox txtTeeth;

        public double dblLoad, dblDiametralPitch, dblFaceWidth, dblAllowableStress, dblKm;
        public double dblLewisY, dblKf, dblBendingStress, dblSafetyFactor;

        public SpurSizing(frmSizing form, APSpur member, TextBox txtTeeth)
        {
            this.form = form;
            this.member = member;
            this.txtTeeth = txtTeeth;
        }

        public static double LewisFormFactor(int teeth)
        {
            if (teeth <= FormFactorTeeth[0]) return FormFactor[0];
            int i = 1;
            while (i < FormFactorTeeth.Length - 1 && FormFactorTeeth[i] < teeth) i++;
            if (teeth >= FormFactorTeeth[i]) return FormFactor[i];
            return FormFactor[i - 1] + (FormFactor[i] - FormFactor[i - 1]) * (teeth - FormFactorTeeth[i - 1]) / (FormFactorTeeth[i] - FormFactorTeeth[i - 1]);
        }

        /// <summary>
        /// Reads the inputs as the screen holds them now and sizes the member.
        /// </summary>
        public void Recalculate()
        {
            member.intTeeth = (int)Conversion.Val(txtTeeth.Text);
            dblLoad = Conversion.Val(form.txtLoadPAp.Text);
            dblDiametralPitch = Conversion.Val(form.txtDiametralPitch.Text);
            dblFaceWidth = Conversion.Val(form.txtFaceWidth.Text);
            dblAllowableStress = AllowableStress[form.cboMaterials.SelectedIndex];
            dblKm = form.dblKm;

            // Circular tooth thickness at the pitch circle, t = pi / 2P. At its minimum the tooth
            // is thinner by half the backlash 0.04 / P, and Y, which goes with t squared, is less.
            double t = Math.PI / (2d * dblDiametralPitch);
            dblLewisY = LewisFormFactor(member.intTeeth);
            if (form.chbMinimumToothThickness.Checked)
            {
                double tMin = t - 0.02d / dblDiametralPitch;
                dblLewisY *= (tMin / t) * (tMin / t);
                t = tMin;
            }

            // Fillet stress-concentration factor (Dolan and Broghamer, 20 degree teeth) with the
            // hob tip radius 0.3 / P as the fillet radius and the whole depth 2.25 / P.
            dblKf = 1d;
            if (member.intUseHobTipAsMinRadius == 1)
                dblKf = 0.18d + Math.Pow(t / (0.3d / dblDiametralPitch), 0.15d) * Math.Pow(t / (2.25d / dblDiametralPitch), 0.45d);

            double stressTimesWidth = dblLoad * dblDiametralPitch * dblKm * dblKf / dblLewisY;
            if (member.intSpurSizingMethod == 1)
                dblFaceWidth = stressTimesWidth / dblAllowableStress;
            dblBendingStress = stressTimesWidth / dblFaceWidth;
            dblSafetyFactor = dblAllowableStress / dblBendingStress;
        }
    }
}
