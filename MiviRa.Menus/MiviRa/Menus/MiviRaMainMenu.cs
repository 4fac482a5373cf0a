/*
 * Assembles the application's top menu bar from five menu classes, each of which builds its own
 * submenus and click handlers.
 */
using System.Windows.Forms;

namespace MiviRa.Menus
{
	public class MiviRaMainMenu : MainMenu
    {
        public MiviRaMainMenu()
        {
            // Left-to-right bar order follows these adds; the Database menu is reachable only
            // under Tools.
            this.MenuItems.Add (new FileMenuItem ());
			this.MenuItems.Add(new InstrumentMenuItem());
			this.MenuItems.Add(new ProcedureMenuItem());
			this.MenuItems.Add(new ToolsMenuItem());
			this.MenuItems.Add(new HelpMenuItem());
		}
	}
}
