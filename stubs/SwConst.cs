// Stand-in for the SOLIDWORKS constants library (SwConst): only the constants this program uses.
namespace SwConst
{
    public enum swDocumentTypes_e
    {
        swDocNONE = 0,
        swDocPART = 1,
        swDocASSEMBLY = 2,
        swDocDRAWING = 3
    }
}
