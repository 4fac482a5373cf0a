/*
 * Builds a Database submenu whose single Tables entry opens a new database utilities window on
 * each click, tied to the application's shared MDI parent form.
 */
using System;
using System.Windows.Forms;
using MiviRa.Common;
using MiviRa.Forms;

namespace MiviRa.Menus
{
	public class DatabaseMenuItem: MenuItem
    {
        MenuItem TablesMenuItem = new MenuItem("&Tables");

        public DatabaseMenuItem() : base ("Database")
        {
            MenuItems.Add(TablesMenuItem);

			TablesMenuItem.Click +=      new EventHandler(TablesMenuItemClick);
        }

		void TablesMenuItemClick(object sender, EventArgs e)
		{
			// Global.MDIParentForm is passed by ref, so the form receives the shared variable
			// itself rather than its current value.
			DatabaseUtilitiesForm databaseTablesForm = new DatabaseUtilitiesForm (ref Global.MDIParentForm);
			databaseTablesForm.Show();
		}



	}
}
