/*
 * Describes the chain a sprocket runs on and looks up the spacing between its strands. ChainNumber
 * lists the chains and Chain_Number holds the one chosen. intSeries turns that choice into its
 * ordinal, and the indexer takes such an ordinal back to a ChainNumber and returns the transverse
 * pitch scaled by Inch. The width and strand count are stored as given, with one strand unless
 * set.
 */
using System;
using System.ComponentModel;

namespace GearTeq
{
    /// <summary>
    /// Members take the default ordinals 0 to 27 in the order written, ANSI_2040 being 0 and
    /// DIN_72B being 27. Both intSeries and the indexer depend on this order, so inserting or
    /// moving a member shifts the series of every member after it.
    /// </summary>
    public enum ChainNumber
    {
        ANSI_2040_C2040_Double_Pitch_Chain,
        ANSI_2050_C2050_Double_Pitch_Chain,
        ANSI_2060_C2060_Double_Pitch_Chain,
        ANSI_2080_C2080_Double_Pitch_Chain,
        ANSI_2100_C2100_Double_Pitch_Chain,
        ANSI_2120_C2120_Double_Pitch_Chain,
        /// <summary>
        /// DIN_03, DIN_04 and DIN_081 to DIN_085 have no case in the indexer, so their pitch is 0.
        /// </summary>
        DIN_03_8187_1,
        DIN_04_8187_1,
        DIN_05B_1_8187_1,
        DIN_06B_1_8187_1,
        DIN_081_8187_1,
        DIN_082_8187_1,
        DIN_083_8187_1,
        DIN_084_8187_1,
        DIN_085_8187_1,
        DIN_08B_1_8187_1,
        DIN_10B_1_8187_1,
        DIN_12B_1_8187_1,
        DIN_16B_1_8187_1,
        DIN_20B_1_8187_1,
        DIN_24B_1_8187_1,
        DIN_28B_1_8187_1,
        DIN_32B_1_8187_1,
        DIN_40B_1_8187_1,
        DIN_48B_1_8187_1,
        DIN_56B_1_8187_1,
        DIN_64B_1_8187_1,
        DIN_72B_1_8187_1
    }

    /// <summary>
    /// The chain a sprocket carries: its number, strands and the width of one strand.
    /// </summary>
    [Serializable]
    public partial class Sprocket
    {
        private ChainNumber m_Chain_Number;
        /// <summary>
        /// This starts at 1, so a new sprocket has one strand.
        /// </summary>
        private int m_intNumberOfStrands = 1;
        private double m_dblSprocketWidth;

        public ChainNumber Chain_Number
        {
            get { return m_Chain_Number; }
            set { m_Chain_Number = value; }
        }

        public int intNumberOfStrands
        {
            get { return m_intNumberOfStrands; }
            set { m_intNumberOfStrands = value; }
        }

        /// <summary>
        /// The width of one strand, in the component's unit.
        /// </summary>
        public double dblSprocketWidth
        {
            get { return m_dblSprocketWidth; }
            set { m_dblSprocketWidth = value; }
        }

        /// <summary>
        /// The series of the chain, which follows Chain_Number.
        /// </summary>
        [Browsable(false)]
        public int intSeries
        {
            // This is a plain cast of the enum, so DIN_08B_1_8187_1 gives 15.
            get { return (int)Chain_Number; }
        }

        /// <summary>
        /// The spacing between strands (transverse pitch) of the chain of that series, in the
        /// component's unit. Double-pitch chains take that of their standard chains (40 to 120);
        /// the single-strand DIN chains 03, 04 and 081 to 085 have none.
        /// </summary>
        public double this[int series]
        {
            get
            {
                // The int is cast back to ChainNumber without a range check, and any value outside
                // 0 to 27 falls to the default case.
                switch ((ChainNumber)series)
                {
                    // ANSI values are in inches and are multiplied by Inch directly, so 2040 gives
                    // 0.566 when Inch is 1.
                    case ChainNumber.ANSI_2040_C2040_Double_Pitch_Chain: return 0.566d * Inch;
                    case ChainNumber.ANSI_2050_C2050_Double_Pitch_Chain: return 0.713d * Inch;
                    case ChainNumber.ANSI_2060_C2060_Double_Pitch_Chain: return 0.897d * Inch;
                    case ChainNumber.ANSI_2080_C2080_Double_Pitch_Chain: return 1.153d * Inch;
                    case ChainNumber.ANSI_2100_C2100_Double_Pitch_Chain: return 1.408d * Inch;
                    case ChainNumber.ANSI_2120_C2120_Double_Pitch_Chain: return 1.789d * Inch;
                    // DIN values are in millimetres and are first divided by 25.4 to get inches.
                    // For 08B, 13.92 / 25.4 is about 0.548 in, and with Inch at 25.4 the result is
                    // 13.92 again.
                    case ChainNumber.DIN_05B_1_8187_1: return (5.64d / 25.4d) * Inch;
                    case ChainNumber.DIN_06B_1_8187_1: return (10.24d / 25.4d) * Inch;
                    case ChainNumber.DIN_08B_1_8187_1: return (13.92d / 25.4d) * Inch;
                    case ChainNumber.DIN_10B_1_8187_1: return (16.59d / 25.4d) * Inch;
                    case ChainNumber.DIN_12B_1_8187_1: return (19.46d / 25.4d) * Inch;
                    case ChainNumber.DIN_16B_1_8187_1: return (31.88d / 25.4d) * Inch;
                    case ChainNumber.DIN_20B_1_8187_1: return (36.45d / 25.4d) * Inch;
                    case ChainNumber.DIN_24B_1_8187_1: return (48.36d / 25.4d) * Inch;
                    case ChainNumber.DIN_28B_1_8187_1: return (59.56d / 25.4d) * Inch;
                    case ChainNumber.DIN_32B_1_8187_1: return (58.55d / 25.4d) * Inch;
                    case ChainNumber.DIN_40B_1_8187_1: return (72.29d / 25.4d) * Inch;
                    case ChainNumber.DIN_48B_1_8187_1: return (91.21d / 25.4d) * Inch;
                    case ChainNumber.DIN_56B_1_8187_1: return (106.60d / 25.4d) * Inch;
                    case ChainNumber.DIN_64B_1_8187_1: return (119.89d / 25.4d) * Inch;
                    case ChainNumber.DIN_72B_1_8187_1: return (136.27d / 25.4d) * Inch;
                    // This covers the chains with no listed spacing and any series outside the
                    // enum.
                    default: return 0d;
                }
            }
        }
    }
}
