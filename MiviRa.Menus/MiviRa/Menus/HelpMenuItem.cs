/*
 * Builds the Help menu with three entries: two show short fixed message boxes, and About opens a
 * new About window each time it is clicked.
 */
using System;

using System.Windows.Forms;
using MiviRa.Forms;

namespace MiviRa.Menus
{

    public class HelpMenuItem: MenuItem
    {
        MenuItem IntroToMiviRaMenuItem = new MenuItem("&Introduction to MiviRa");
        MenuItem MiviRaHelpMenuItem =    new MenuItem("&MiviRa Help");
        MenuItem AboutMiviRaMenuItem =   new MenuItem("&About MiviRa");

        public HelpMenuItem() : base("&Help")
		{
		    MenuItems.Add(IntroToMiviRaMenuItem);
			MenuItems.Add(MiviRaHelpMenuItem);
			// Entries appear top to bottom in this add order.
			MenuItems.Add(AboutMiviRaMenuItem);

			IntroToMiviRaMenuItem.Click += new EventHandler(IntroToMiviRaMenuItemClick);
			MiviRaHelpMenuItem.Click +=    new EventHandler(MiviRaHelpMenuItemClick);
			AboutMiviRaMenuItem.Click +=   new EventHandler(AboutMiviRaMenuItemClick);
			
		}

		void IntroToMiviRaMenuItemClick(object sender, EventArgs e)
		{
			MessageBox.Show ("Intro!");
		}

		void MiviRaHelpMenuItemClick(object sender, EventArgs e)
		{
			MessageBox.Show ("Help!");
		}

		void AboutMiviRaMenuItemClick (object sender, EventArgs e)
		{
			// Unlike the File, Database and Tools options handlers, no MDI parent argument is
			// given to this form.
			AboutMiviRaForm aboutMiviRaForm = new AboutMiviRaForm ();
			aboutMiviRaForm.Show();
		}
    }
}
