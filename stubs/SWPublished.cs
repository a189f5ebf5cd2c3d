// Stand-in for the SOLIDWORKS add-in interface (SWPublished): what the host calls on an add-in.
namespace SWPublished
{
    public interface SwAddin
    {
        bool ConnectToSW(object ThisSW, int Cookie);
        bool DisconnectFromSW();
    }
}
