/*
 * Drive the program through its menus against simulated GPIB devices, whose stored values live in
 * a static table keyed by board and address for the whole run. Open builds a fresh main window,
 * walks the menu by exact item text, clicks the last item and returns the newest open form. Tests
 * run one at a time because they share open forms, that device table and Settings.Default.
 */
using System.Data;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using MiviRa.Editor;
using MiviRa.Forms;
using MiviRa.Instruments.Microwave.PowerMeters;
using MiviRa.Procedures;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace MiviRa.Tests
{
    /// <summary>
    /// Each test starts the main window as Main does, opens a form through its menu and drives it
    /// through its controls. Each uses its own GPIB address.
    /// </summary>
    public class MenuJobTests
    {
        static Form Open(params string[] menuPath)
        {
            MainForm mainForm = new MainForm();
            mainForm.Show();
            // Menu is the base of both MainMenu and MenuItem, so one variable walks every level;
            // Single fails if a level has no matching item or more than one.
            Menu menu = mainForm.Menu;
            foreach (string text in menuPath)
                menu = menu.MenuItems.Cast<MenuItem>().Single(item => item.Text == text);
            ((MenuItem)menu).PerformClick();
            // Takes the form the click opened as the last entry of Application.OpenForms.
            return Application.OpenForms.Cast<Form>().Last();
        }

        static T Find<T>(Form form, string text = null) where T : Control
        {
            return form.Controls.OfType<T>().First(control => text == null || control.Text == text);
        }

        /// <summary>
        /// Sends a command through Direct Communication and returns its log.
        /// </summary>
        static string Send(byte address, string command)
        {
            Form form = Open("&Instrument", "&Direct Communication");
            Assert.Equal("Control an instrument", form.Text);
            Find<NumericUpDown>(form).Value = address;
            // The editable box takes the command; the read-only one is the log.
            form.Controls.OfType<TextBox>().Single(box => !box.ReadOnly).Text = command;
            Find<Button>(form, "&Send").PerformClick();
            return form.Controls.OfType<TextBox>().Single(box => box.ReadOnly).Text;
        }

        [Fact]
        public void DirectCommunicationSetsAValueAndAQueryShowsIt()
        {
            Send(5, "FREQ 10");
            string newLine = System.Environment.NewLine;
            // Address 5 now holds 10 under FREQ. Because Send opens a fresh form, this log holds
            // only the query and its reply.
            Assert.Equal("FREQ?" + newLine + "10" + newLine, Send(5, "FREQ?"));
        }

        [Fact]
        public void DataCollectionListsTheAnalyzersTrace()
        {
            // Stores a trace under OUTPFORM at address 16 so the analyzer's later OUTPFORM query
            // returns it; FORM4 neither stores nor queues anything in the simulated device.
            Send(16, "OUTPFORM 0.5,0.25,0.125");
            Form form = Open("&Instrument", "&Network Analyzers", "&Data Collection");
            Find<Button>(form, "&Collect").PerformClick();
            Assert.Equal(new[] { "0.5", "0.25", "0.125" }, Find<ListBox>(form).Items.Cast<string>());
        }

        [Fact]
        public void PowerMeterTableIsWrittenSortedByFrequencyAndReadBack()
        {
            Form form = Open("&Instrument", "&Power Meters", "&Agilent E4417A Table Editor");
            Find<NumericUpDown>(form).Value = 7;
            DataGridView grid = Find<DataGridView>(form);
            // Added out of frequency order so the read-back shows Write's sort, with each cal
            // factor still beside its frequency.
            grid.Rows.Add("2000", "97");
            grid.Rows.Add("50", "99");
            grid.Rows.Add("300", "98");
            Find<Button>(form, "&Write").PerformClick();
            // After clearing, any rows shown can only come from the meter's replies.
            grid.Rows.Clear();
            Find<Button>(form, "&Read").PerformClick();
            Assert.Equal(new[] { "50", "99", "300", "98", "2000", "97" },
                grid.Rows.Cast<DataGridViewRow>().Where(row => !row.IsNewRow).SelectMany(row => new[] { row.Cells[0].Value, row.Cells[1].Value }));
        }

        [Fact]
        public void ProcedureShowsAverageAndStandardDeviation()
        {
            Form form = Open("&Procedures", "&Microwave Counter");
            // Readings 1, 2 and 3 give average 2; their squared deviations sum to 2, which divided
            // by n−1 = 2 gives standard deviation 1.
            Find<TextBox>(form).Text = "1\r\n2\r\n3\r\n";
            Find<Button>(form, "&Calculate").PerformClick();
            Assert.Equal("Average: 2  Standard deviation: 1", Find<Label>(form).Text);
        }

        [Fact]
        public void RowSavedThroughWorkFormIsShownByDatabaseTables()
        {
            // Deleting the temporary file means the Work form starts with no database and creates
            // the Work table itself; Reload at the end drops this unsaved setting.
            Settings.Default.DatabaseFile = Path.GetTempFileName();
            File.Delete(Settings.Default.DatabaseFile);
            Form workForm = Open("&File", "&Work Form");
            // Typed into the grid's new row and not yet committed, as a user leaves it.
            DataGridView grid = Find<DataGridView>(workForm);
            grid.Focus();
            grid.CurrentCell = grid.Rows[0].Cells["Model"];
            // Row 0 is the grid's new row, since the table starts empty; the typed text stays in
            // the editing control until it is committed.
            grid.BeginEdit(true);
            grid.EditingControl.Text = "E4412A";
            Button saveButton = Find<Button>(workForm, "&Save");
            saveButton.Focus();
            saveButton.PerformClick();
            Form tablesForm = Open("&Tools", "Database", "&Tables");
            // The tables form reads the file into its own DataSet, so this row came back from
            // disk.
            DataTable work = ((DataSet)Find<DataGrid>(tablesForm).DataSource).Tables["Work"];
            Assert.Contains("E4412A", work.Rows.Cast<DataRow>().Select(row => row["Model"]));
            Settings.Default.Reload();
        }

        [Fact]
        public void EachMenuItemOpensTheFormItNames()
        {
            Assert.IsType<WorkForm>(Open("&File", "&Work Form"));
            Assert.IsType<InstrumentControlForm>(Open("&Instrument", "&Direct Communication"));
            Assert.Equal("Agilent 8510C Data Collection", Open("&Instrument", "&Network Analyzers", "&Data Collection").Text);
            Assert.IsType<EEPROMPowerSensorManipluatorForm>(Open("&Instrument", "&Power Meters", "&Modify Power Sensor EEPROM"));
            Assert.IsType<AgilentE4417AEEPROMForm>(Open("&Instrument", "&Power Meters", "&Agilent E4417A EEPROM"));
            Assert.IsType<AgilentE4417ATableEditorForm>(Open("&Instrument", "&Power Meters", "&Agilent E4417A Table Editor"));
            Assert.IsType<SignalGeneratorProcedureForm>(Open("&Procedures", "&Signal Generator"));
            Assert.IsType<SpectrumAnalyzerProcedureForm>(Open("&Procedures", "&Spectrum Analyzer"));
            Assert.IsType<PowerSensorProcedureForm>(Open("&Procedures", "&Power Sensor"));
            Assert.IsType<MicrowaveCounterProcedureForm>(Open("&Procedures", "&Microwave Counter"));
            Assert.IsType<DatabaseUtilitiesForm>(Open("&Tools", "Database", "&Tables"));
            Assert.IsType<EditorForm>(Open("&Tools", "&Visual Test Editor"));
            Assert.IsType<ConfigurationForm>(Open("&Tools", "&MiviRa Options"));
            Assert.IsType<AboutMiviRaForm>(Open("&Help", "&About MiviRa"));
        }
    }
}
