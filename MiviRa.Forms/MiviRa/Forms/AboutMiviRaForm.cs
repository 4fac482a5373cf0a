/*
 * Shows the product name and version in a label above an OK button that closes the form; OK is
 * also the accept button, so Enter closes the form too.
 */
using System.Windows.Forms;

namespace MiviRa.Forms
{
    public class AboutMiviRaForm : Form
    {
        public AboutMiviRaForm()
        {
            Text = "About MiviRa";
            Button okButton = new Button { Text = "OK", Dock = DockStyle.Bottom };
            okButton.Click += delegate { Close(); };
            Controls.Add(new Label { Text = Application.ProductName + " " + Application.ProductVersion, Dock = DockStyle.Fill });
            Controls.Add(okButton);
            AcceptButton = okButton;
        }
    }
}
