/*
 * Parses the readings box as one float per line and shows their average and standard deviation in
 * the label. A line that isn't a number shows the exception in a message box and leaves the label
 * unchanged. The derived forms differ only in caption, and PowerSensorProcedureForm passes a null
 * MDI parent, so it opens as a top-level window.
 */
using System;
using System.Windows.Forms;
using MiviRa.Math;

namespace MiviRa.Procedures
{
    /// <summary>
    /// Takes one reading a line and shows their average and standard deviation.
    /// </summary>
    public class ProcedureForm : Form
    {
        TextBox ReadingsBox = new TextBox { Multiline = true, Dock = DockStyle.Fill };
        Label ResultLabel = new Label { Dock = DockStyle.Bottom };
        Button CalculateButton = new Button { Text = "&Calculate", Dock = DockStyle.Bottom };

        protected ProcedureForm(string caption, Form mdiParent)
        {
            Text = caption;
            MdiParent = mdiParent;
            Controls.AddRange(new Control[] { ReadingsBox, ResultLabel, CalculateButton });
            CalculateButton.Click += new EventHandler(CalculateButtonClick);
        }

        void CalculateButtonClick(object sender, EventArgs e)
        {
            float[] readings;
            try
            {
                // Splitting on both '\r' and '\n' and dropping empty entries handles CRLF endings
                // and trailing newlines: "1\r\n2\r\n3\r\n" yields 1, 2 and 3.
                readings = Array.ConvertAll(ReadingsBox.Text.Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries), float.Parse);
            }
            catch (FormatException ex)
            {
                MessageBox.Show(ex.ToString());
                return;
            }
            ResultLabel.Text = "Average: " + Basic.Average(readings) + "  Standard deviation: " + Uncertainty.StandardDeviation(readings);
        }
    }

    public class SignalGeneratorProcedureForm : ProcedureForm
    {
        public SignalGeneratorProcedureForm(Form mdiParent) : base("Signal Generator Procedure", mdiParent) { }
    }

    public class SpectrumAnalyzerProcedureForm : ProcedureForm
    {
        public SpectrumAnalyzerProcedureForm(Form mdiParent) : base("Spectrum Analyzer Procedure", mdiParent) { }
    }

    public class PowerSensorProcedureForm : ProcedureForm
    {
        public PowerSensorProcedureForm() : base("Power Sensor Procedure", null) { }
    }

    public class MicrowaveCounterProcedureForm : ProcedureForm
    {
        public MicrowaveCounterProcedureForm(Form mdiParent) : base("Microwave Counter Procedure", mdiParent) { }
    }
}
