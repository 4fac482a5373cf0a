/*
 * Builds the File menu: Work Form opens a new work window tied to the shared MDI parent, and Exit
 * asks the application to shut down.
 */
using System;
using System.Windows.Forms;
using MiviRa.Common;
using MiviRa.Forms;

namespace MiviRa.Menus
{
    public class FileMenuItem: MenuItem
    {
        MenuItem WorkFormMenuItem = new MenuItem("&Work Form");
        MenuItem ExitMenuItem =     new MenuItem("&Exit");

	    public FileMenuItem() : base("&File")
		{
			MenuItems.Add(WorkFormMenuItem);
			// Items appear top to bottom in the order added, so Work Form sits above Exit.
			MenuItems.Add(ExitMenuItem);

			ExitMenuItem.Click +=       new EventHandler(ExitMenuItemClick);
			WorkFormMenuItem.Click +=   new EventHandler(WorkFormMenuItemClick);
            
		}
	
		void ExitMenuItemClick(object sender, EventArgs e)
		{
			// Application.Exit tells every message loop to stop and then closes the application's
			// windows.
			Application.Exit();
		}
		void WorkFormMenuItemClick(object sender, EventArgs e)
		{
			// Each click makes a fresh WorkForm, so repeated clicks open several separate windows.
			WorkForm workForm = new WorkForm (ref Global.MDIParentForm);
			workForm.Show ();
		}
    }
}
