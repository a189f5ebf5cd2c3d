// Stand-in for the GearTeq licence server, which issues registration codes and is not on these
// machines. It issues none, so it refuses every code.
public static class LicenseServer
{
    public static bool CodeIssued(string serial, string code, int version)
    {
        return false;
    }
}
