using System;
using System.ComponentModel;

namespace GearTeq
{
    public enum LengthUnit
    {
        Inch,
        Millimeter
    }

    /// <summary>
    /// The base of every component: its name, how many instances of it the design holds, and the
    /// length unit its dimensions are given in.
    /// </summary>
    [Serializable]
    public class HubBore
    {
        private string m_strName = "";
        private int m_intInstanceCount = 1;
        private LengthUnit m_Unit = LengthUnit.Inch;

        public string strName
        {
            get { return m_strName; }
            set { m_strName = value; }
        }

        /// <summary>
        /// A count of 1 is one instance, listed as name&lt;0&gt;.
        /// </summary>
        public int intInstanceCount
        {
            get { return m_intInstanceCount; }
            set { m_intInstanceCount = value; }
        }

        public LengthUnit Unit
        {
            get { return m_Unit; }
            set { m_Unit = value; }
        }

        /// <summary>
        /// The length of one inch in the component's unit: 1, or 25.4 in millimetres.
        /// </summary>
        [Browsable(false)]
        public double Inch
        {
            get { return m_Unit == LengthUnit.Millimeter ? 25.4d : 1d; }
        }
    }
}
