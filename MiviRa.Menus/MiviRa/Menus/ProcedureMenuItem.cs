/*
 * Builds the Procedures menu with one entry per instrument kind: signal generator, spectrum
 * analyzer, power sensor and microwave counter. Each click creates a new procedure form and shows
 * it. Three of the four forms receive the shared Global.MDIParentForm, while the power sensor form
 * is built without arguments. The entries share no state beyond that global.
 */
using System;
using System.Windows.Forms;
using MiviRa.Common;
using MiviRa.Forms;
using MiviRa.Procedures;

namespace MiviRa.Menus
{

    public class ProcedureMenuItem : MenuItem
    {
        MenuItem SignalGeneratorProcedureMenuItem =  new MenuItem("&Signal Generator");
        MenuItem SpectrumAnalyzerProcedureMenuItem = new MenuItem("&Spectrum Analyzer");
        MenuItem PowerSensorProcedureMenuItem =      new MenuItem("&Power Sensor");
        MenuItem MicrowaveCounterProcedureMenuItem = new MenuItem("&Microwave Counter");

        public ProcedureMenuItem() : base("&Procedures")
        {
            // Display order in the menu follows these adds.
            MenuItems.Add(SignalGeneratorProcedureMenuItem);
            MenuItems.Add(SpectrumAnalyzerProcedureMenuItem);
            MenuItems.Add(PowerSensorProcedureMenuItem);
            MenuItems.Add(MicrowaveCounterProcedureMenuItem);

            SignalGeneratorProcedureMenuItem.Click+=    new EventHandler(SignalGeneratorProcedureMenuItemClick);
            SpectrumAnalyzerProcedureMenuItem.Click+=   new EventHandler(SpectrumAnalyzerProcedureMenuItemClick);
            PowerSensorProcedureMenuItem.Click+=        new EventHandler(PowerSensorProcedureMenuItemClick);
            MicrowaveCounterProcedureMenuItem.Click+=   new EventHandler(MicrowaveCounterProcedureMenuItemClick);
        }

        void SignalGeneratorProcedureMenuItemClick(object sender, EventArgs e)
        {
            // A new form per click means two clicks open two independent procedure windows.
            SignalGeneratorProcedureForm signalGeneratorProcForm = new SignalGeneratorProcedureForm(Global.MDIParentForm);
            signalGeneratorProcForm.Show();
        }

        void SpectrumAnalyzerProcedureMenuItemClick(object sender, EventArgs e)
        {
			SpectrumAnalyzerProcedureForm form = new SpectrumAnalyzerProcedureForm (Global.MDIParentForm);
			form.Show ();
        }

        void PowerSensorProcedureMenuItemClick(object sender, EventArgs e)
        {
			// No parent is passed to this form, unlike the other three procedure handlers.
			PowerSensorProcedureForm form = new PowerSensorProcedureForm();
			form.Show();
        }

        void MicrowaveCounterProcedureMenuItemClick(object sender, EventArgs e)
        {
			MicrowaveCounterProcedureForm form = new MicrowaveCounterProcedureForm (Global.MDIParentForm);
			form.Show();
		}
    }
}
