using System;
using System.Windows.Forms;
using GearTeq;

// No place in the program opens the spur sizing screen: this starts the program as Sub Main
// does and opens the screen beside the main window once it is up, past the registration.
static class Program
{
    [STAThread]
    static void Main()
    {
        EventHandler openSizing = null;
        openSizing = (sender, e) =>
        {
            if (Startup.objGearTeq == null || !Startup.objGearTeq.Visible) return;
            Application.Idle -= openSizing;
            new frmSizing().Show(Startup.objGearTeq);
        };
        Application.Idle += openSizing;
        Startup.Main();
    }
}
