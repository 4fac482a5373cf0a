using System;
using System.Windows.Forms;
using MiviRa.Common;
using MiviRa.Menus;

namespace MiviRa
{
    /// <summary>
    /// The MDI parent that every menu item hands to its form.
    /// </summary>
    public class MainForm : Form
    {
        public MainForm()
        {
            Text = "MiviRa";
            IsMdiContainer = true;
            Menu = new MiviRaMainMenu();
            Global.MDIParentForm = this;
        }

        [STAThread]
        static void Main()
        {
            Application.Run(new MainForm());
        }
    }
}
