/*
 * Holds a test as plain text in one multiline box that fills the window under the menu. File >
 * Open replaces the box's text with the chosen file's contents, and File > Save writes the box's
 * text to the chosen file. Cancelling either dialog leaves both the box and the disk unchanged.
 */
using System;
using System.IO;
using System.Windows.Forms;

namespace MiviRa.Editor
{
    /// <summary>
    /// Opens, edits and saves a test as a plain text file.
    /// </summary>
    public class EditorForm : Form
    {
        TextBox TestBox = new TextBox { Multiline = true, ScrollBars = ScrollBars.Both, Dock = DockStyle.Fill };

        public EditorForm()
        {
            Text = "Visual Test Editor";
            Menu = new MainMenu(new[] { new MenuItem("&File", new[] { new MenuItem("&Open...", OpenMenuItemClick), new MenuItem("&Save...", SaveMenuItemClick) }) });
            Controls.Add(TestBox);
        }

        void OpenMenuItemClick(object sender, EventArgs e)
        {
            OpenFileDialog dialog = new OpenFileDialog();
            if (dialog.ShowDialog() == DialogResult.OK)
                TestBox.Text = File.ReadAllText(dialog.FileName);
        }

        void SaveMenuItemClick(object sender, EventArgs e)
        {
            SaveFileDialog dialog = new SaveFileDialog();
            if (dialog.ShowDialog() == DialogResult.OK)
                File.WriteAllText(dialog.FileName, TestBox.Text);
        }
    }
}
