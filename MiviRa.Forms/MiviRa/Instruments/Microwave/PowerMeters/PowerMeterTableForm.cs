/*
 * Edits pairs of frequency and cal factor stored under a command prefix that each derived form
 * fixes, on the instrument on board 0 at the address in the box (13 by default). Read sends the
 * prefix with :FREQ? and :GAIN?, splits each comma-separated reply, and fills one row per pair.
 * Write sorts the rows by frequency, then sends the frequencies and the cal factors as two
 * comma-joined commands in that same order, so the pairs stay aligned.
 */
using System;
using System.Linq;
using System.Windows.Forms;
using MiviRa.Common;

namespace MiviRa.Instruments.Microwave.PowerMeters
{
    /// <summary>
    /// A power meter's calibration table of frequencies and cal factors, read from and written to
    /// the memory that each derived form names.
    /// </summary>
    public class PowerMeterTableForm : Form
    {
        readonly string Memory;
        NumericUpDown AddressBox = new NumericUpDown { Maximum = 30, Value = 13, Dock = DockStyle.Top };
        DataGridView TableGrid = new DataGridView { Dock = DockStyle.Fill };
        Button ReadButton = new Button { Text = "&Read", Dock = DockStyle.Bottom };
        Button WriteButton = new Button { Text = "&Write", Dock = DockStyle.Bottom };

        protected PowerMeterTableForm(string caption, string memory, Form mdiParent)
        {
            Text = caption;
            Memory = memory;
            MdiParent = mdiParent;
            TableGrid.Columns.Add("Frequency", "Frequency");
            TableGrid.Columns.Add("CalFactor", "Cal Factor");
            Controls.AddRange(new Control[] { TableGrid, AddressBox, ReadButton, WriteButton });
            ReadButton.Click += new EventHandler(ReadButtonClick);
            WriteButton.Click += new EventHandler(WriteButtonClick);
        }

        /// <summary>
        /// The meter at the address in the address box.
        /// </summary>
        Instrument Meter
        {
            // Builds a new Instrument on each get, so each click uses whatever address is in the
            // box at that moment.
            get { return new Instrument(0, (byte)AddressBox.Value, false); }
        }

        string[] Query(Instrument meter, string header)
        {
            meter.Write(Memory + header + "?");
            return meter.Read().Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
        }

        void ReadButtonClick(object sender, EventArgs e)
        {
            Instrument meter = Meter;
            string[] frequencies = Query(meter, ":FREQ");
            string[] calFactors = Query(meter, ":GAIN");
            TableGrid.Rows.Clear();
            // Bounded by the shorter reply: 3 frequencies and 2 cal factors give 2 rows, and the
            // third frequency is dropped.
            for (int i = 0; i < System.Math.Min(frequencies.Length, calFactors.Length); i++)
                TableGrid.Rows.Add(frequencies[i], calFactors[i]);
        }

        void WriteButtonClick(object sender, EventArgs e)
        {
            // Leaves out the grid's blank placeholder row, which would otherwise add empty values
            // to both lists.
            DataGridViewRow[] rows = TableGrid.Rows.Cast<DataGridViewRow>().Where(row => !row.IsNewRow).ToArray();
            object[] frequencies = rows.Select(row => row.Cells[0].Value).ToArray();
            // The rows array is reordered along with its frequency keys, so each cal factor stays
            // with its frequency: rows 2000/97, 50/99 and 300/98 are sent as 50, 300, 2000 with
            // 99, 98, 97.
            Array.Sort(frequencies, rows, new SingleComparer());
            Instrument meter = Meter;
            meter.Write(Memory + ":FREQ " + string.Join(",", frequencies));
            meter.Write(Memory + ":GAIN " + string.Join(",", rows.Select(row => row.Cells[1].Value)));
        }
    }

    public class AgilentE4417ATableEditorForm : PowerMeterTableForm
    {
        public AgilentE4417ATableEditorForm(Form mdiParent) : base("Agilent E4417A Table Editor", "MEM:TABL", mdiParent) { }
    }

    public class EEPROMPowerSensorManipluatorForm : PowerMeterTableForm
    {
        public EEPROMPowerSensorManipluatorForm(Form mdiParent) : base("Power Sensor EEPROM", "SERV:SENS:EEPR", mdiParent) { }
    }

    public class AgilentE4417AEEPROMForm : PowerMeterTableForm
    {
        public AgilentE4417AEEPROMForm(Form mdiParent) : base("Agilent E4417A EEPROM", "SERV:EEPR", mdiParent) { }
    }
}
