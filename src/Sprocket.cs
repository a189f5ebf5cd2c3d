/*
 * Classifies the sprocket's chain and derives chain-dependent sizes from the chain number and
 * strand count. Three read-only properties read the shared Chain_Number, intSeries,
 * intNumberOfStrands and dblSprocketWidth state of the partial Sprocket class, and compute their
 * values on each get. None of them stores a result, so they always reflect the current settings.
 * The Browsable(false) attribute keeps all three out of a property grid.
 */
namespace GearTeq
{
    public partial class Sprocket : HubBore
    {

        /// <summary>
        /// True only for the six ANSI/C double-pitch chain numbers listed below; every other chain,
        /// including all DIN entries, yields false.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public bool bSprocketDoublePitch
        {
            get
            {
                // Each matching case returns directly, so no break statements are needed.
                switch (Chain_Number)
                {
                    case ChainNumber.ANSI_2040_C2040_Double_Pitch_Chain:
                        {
                            return true;
                        }

                    case ChainNumber.ANSI_2050_C2050_Double_Pitch_Chain:
                        {
                            return true;
                        }

                    case ChainNumber.ANSI_2060_C2060_Double_Pitch_Chain:
                        {
                            return true;
                        }

                    case ChainNumber.ANSI_2080_C2080_Double_Pitch_Chain:
                        {
                            return true;
                        }

                    case ChainNumber.ANSI_2100_C2100_Double_Pitch_Chain:
                        {
                            return true;
                        }

                    case ChainNumber.ANSI_2120_C2120_Double_Pitch_Chain:
                        {
                            return true;
                        }

                    // Any chain number not listed, including values added to ChainNumber later,
                    // counts as standard pitch.
                    default:
                        {
                            return false;
                        }
                }
            }
        }


        /// <summary>
        /// Gives a plate depth for DIN 8187-1 chains, stored in the switch as millimetres and
        /// scaled by Inch. Chains outside the switch return 0, so callers must treat 0 as "no value
        /// for this chain" rather than a real depth.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public double dblPlateDepthG
        {
            get
            {
                // The default of 0 stays in place when no case matches, because the switch has no
                // default branch.
                double C = default;
                switch (Chain_Number)
                {
                    case ChainNumber.DIN_03_8187_1:
                        {
                            // Dividing by 25.4 turns millimetres into inches before applying Inch;
                            // for example, with Inch equal to 1, 4.1 / 25.4 gives about 0.1614.
                            C = (4.1d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_04_8187_1:
                        {
                            C = (5d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_05B_1_8187_1:
                        {
                            C = (7.1d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_06B_1_8187_1:
                        {
                            C = (8.2d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_081_8187_1:
                        {
                            C = (9.9d / 25.4d) * Inch;
                            break;
                        }

                    // Shares the 9.9 mm value with DIN_081 and DIN_085; each case is kept
                    // separate, so changing one entry does not change the others.
                    case ChainNumber.DIN_082_8187_1:
                        {
                            C = (9.9d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_083_8187_1:
                        {
                            C = (10.3d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_084_8187_1:
                        {
                            C = (11.1d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_085_8187_1:
                        {
                            C = (9.9d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_08B_1_8187_1:
                        {
                            C = (11.8d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_10B_1_8187_1:
                        {
                            C = (14.7d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_12B_1_8187_1:
                        {
                            C = (16.1d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_16B_1_8187_1:
                        {
                            C = (21d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_20B_1_8187_1:
                        {
                            C = (26.4d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_24B_1_8187_1:
                        {
                            C = (33.4d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_28B_1_8187_1:
                        {
                            C = (37d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_32B_1_8187_1:
                        {
                            C = (42.2d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_40B_1_8187_1:
                        {
                            C = (52.9d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_48B_1_8187_1:
                        {
                            C = (63.8d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_56B_1_8187_1:
                        {
                            C = (77.8d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_64B_1_8187_1:
                        {
                            C = (90.1d / 25.4d) * Inch;
                            break;
                        }

                    case ChainNumber.DIN_72B_1_8187_1:
                        {
                            C = (103.6d / 25.4d) * Inch;
                            break;
                        }
                }

                // Only one case can assign C per call, so the result is either that case's scaled
                // value or 0.
                return C;
            }
        }

        /// <summary>
        /// Gives the width across all strands: the single-strand width plus the indexer value for
        /// intSeries once for each strand after the first.
        /// </summary>
        [System.ComponentModel.Browsable(false)]
        public double dblSprocketWidthTotal
        {
            get
            {
                // For example, with an indexer value of 0.5, 3 strands and a dblSprocketWidth of
                // 0.3, the result is 0.5 × 2 + 0.3 = 1.3. With 1 strand, the first term is 0 and
                // the total equals dblSprocketWidth.
                return this[intSeries] * (intNumberOfStrands - 1) + dblSprocketWidth;
            }
        }
    }
}
