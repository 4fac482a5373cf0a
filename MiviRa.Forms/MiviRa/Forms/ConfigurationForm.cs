using System.Windows.Forms;

namespace MiviRa.Forms
{
    /// <summary>
    /// Edits the program's settings, which are saved when the form closes.
    /// </summary>
    public class ConfigurationForm : Form
    {
        public ConfigurationForm(string caption, Form mdiParent)
        {
            Text = caption;
            MdiParent = mdiParent;
            Controls.Add(new PropertyGrid { SelectedObject = Settings.Default, Dock = DockStyle.Fill });
            FormClosed += delegate { Settings.Default.Save(); };
        }
    }
}
