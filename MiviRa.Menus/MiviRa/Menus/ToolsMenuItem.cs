/*
 * Builds the Tools menu: a nested Database submenu first, then entries that open the visual test
 * editor, start the system calculator and open the options form. Only the options form receives
 * the shared MDI parent.
 */
using System;
using System.Diagnostics;

using System.Windows.Forms;
using MiviRa.Common;
using MiviRa.Forms;
using MiviRa.Editor;

namespace MiviRa.Menus
{

    public class ToolsMenuItem: MenuItem
    {
        MenuItem WindowsCalculatorMenuItem = new MenuItem("&Windows Calculator");
        MenuItem OptionsMenuItem =           new MenuItem("&MiviRa Options");
        MenuItem TestEditorMenuItem =        new MenuItem("&Visual Test Editor");

        public ToolsMenuItem() : base("&Tools")
		{
			// DatabaseMenuItem is constructed inline, so this menu keeps no field reference to it;
			// its Tables entry and handler come with it.
			MenuItems.Add(new DatabaseMenuItem());
			MenuItems.Add(TestEditorMenuItem);
			MenuItems.Add(WindowsCalculatorMenuItem);
			MenuItems.Add(OptionsMenuItem);

			WindowsCalculatorMenuItem.Click +=  new EventHandler(WindowsCalculatorMenuItemClick);
			OptionsMenuItem.Click +=            new EventHandler(OptionsMenuItemClick);
			TestEditorMenuItem.Click +=         new EventHandler(TestEditorMenuItemClick);
		}

		void WindowsCalculatorMenuItemClick(object sender, EventArgs e)
		{
			// Process.Start launches Calc.exe by name through the system path.
			Process.Start("Calc.exe");
		}

		void OptionsMenuItemClick(object sender, EventArgs e)
		{
			// The first argument is an empty string and the second is the shared MDI parent.
			ConfigurationForm configurationForm = new ConfigurationForm("", Global.MDIParentForm);
			configurationForm.Show();
		}

		void TestEditorMenuItemClick(object sender, EventArgs e)
		{
			// EditorForm gets no parent argument, and a new instance opens on every click.
			EditorForm editorForm = new EditorForm();
			editorForm.Show();
		}
    }
}
