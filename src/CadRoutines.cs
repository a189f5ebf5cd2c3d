/*
 * Shared static state for SolidWorks automation: the application object, configuration and
 * property managers, the save and sketch-constraint flags, and the default plane names for parts
 * and assemblies.
 */
using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using SldWorks;
using System.Runtime.CompilerServices;

namespace GearTeq
{
    [Serializable]
    [StandardModule]
    sealed partial class CadRoutines
    {
        // Save State Control And Constrain Mode
        private static int m_SaveState;

        private static bool m_blnFullyConstrainedSketchMode;

        // SolidWorks Object
        private static SldWorks.SldWorks objCAD;
        /// <summary>
        /// Public, so code outside this class can read or replace the active configuration manager
        /// and configuration.
        /// </summary>
        public static SldWorks.ConfigurationManager swConfigMgr;
        public static SldWorks.Configuration swConfig;

        // Custom Property Manager
        public static SldWorks.CustomPropertyManager objCustPropMgr;

        /// <summary>
        /// The assembly and part plane names hold identical text, and only strRightPlaneAssy is
        /// public.
        /// </summary>
        static string strFrontPlaneAssy = "Front Plane";
        static string strTopPlaneAssy = "Top Plane";
        public static string strRightPlaneAssy = "Right Plane";
        static string strFrontPlanePart = "Front Plane";
        static string strTopPlanePart = "Top Plane";
        static string strRightPlanePart = "Right Plane";
    }
}
