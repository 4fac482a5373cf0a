/*
 * Adds a data-collection window to the instrument, shown as an MDI child of Global.MDIParentForm.
 * Each Collect click writes FORM4 and then OUTPFORM, clears the list, and lists the
 * comma-separated values of a single Read reply.
 */
using System;
using System.Windows.Forms;
using MiviRa.Common;

namespace MiviRa.Instruments.Microwave.NetworkAnalyzers
{
    public class Agilent8510C : Instrument
    {
        public Agilent8510C(int BoardAddress, byte PrimaryAddress, bool GetSettingsFromInstrument, bool Simulate = false)
            : base(BoardAddress, PrimaryAddress, GetSettingsFromInstrument, Simulate)
        {
        }

        /// <summary>
        /// Shows a form whose Collect button reads the trace as ASCII (FORM4) and lists each value.
        /// </summary>
        public void DisplayDataCollectionForm()
        {
            Form form = new Form { Text = "Agilent 8510C Data Collection", MdiParent = Global.MDIParentForm };
            ListBox valuesList = new ListBox { Dock = DockStyle.Fill };
            Button collectButton = new Button { Text = "&Collect", Dock = DockStyle.Top };
            collectButton.Click += delegate
            {
                Write("FORM4");
                Write("OUTPFORM");
                valuesList.Items.Clear();
                // RemoveEmptyEntries drops the blanks that trailing or doubled commas would make,
                // so "0.5,0.25," lists two values.
                valuesList.Items.AddRange(Read().Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries));
            };
            form.Controls.AddRange(new Control[] { valuesList, collectButton });
            form.Show();
        }
    }
}
