/*
 * Writes the typed command to the instrument at the chosen primary address on board 0 and logs it.
 * A reply is read and logged only when the command ends in '?'. A new Instrument is built on each
 * click, so the address can change between sends.
 */
using System;
using System.Windows.Forms;
using MiviRa.Common;

namespace MiviRa.Forms
{
    /// <summary>
    /// Sends a command to any GPIB address and logs it; for a query (ending in '?') the reply is
    /// logged too.
    /// </summary>
    public class InstrumentControlForm : Form
    {
        /// <summary>
        /// Limits the address to 0–30, the primary addresses GPIB allows.
        /// </summary>
        NumericUpDown AddressBox = new NumericUpDown { Maximum = 30, Dock = DockStyle.Top };
        TextBox CommandBox = new TextBox { Dock = DockStyle.Top };
        Button SendButton = new Button { Text = "&Send", Dock = DockStyle.Top };
        TextBox LogBox = new TextBox { Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Vertical, Dock = DockStyle.Fill };

        public InstrumentControlForm(string caption, Form mdiParent)
        {
            Text = caption;
            MdiParent = mdiParent;
            // Top-docked controls dock in reverse of this order, so AddressBox sits topmost, then
            // CommandBox, then SendButton, and LogBox fills the rest.
            Controls.AddRange(new Control[] { LogBox, SendButton, CommandBox, AddressBox });
            SendButton.Click += new EventHandler(SendButtonClick);
        }

        void SendButtonClick(object sender, EventArgs e)
        {
            Instrument instrument = new Instrument(0, (byte)AddressBox.Value, false);
            instrument.Write(CommandBox.Text);
            LogBox.AppendText(CommandBox.Text + Environment.NewLine);
            if (CommandBox.Text.EndsWith("?"))
                LogBox.AppendText(instrument.Read() + Environment.NewLine);
        }
    }
}
