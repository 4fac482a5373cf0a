/*
 * Builds the Instrument menu as a tree: a direct-communication entry, a Network Analyzers submenu,
 * a Power Meters submenu and a Signal Generators submenu. Items held in fields are created with
 * the menu object and are nested and wired in the constructor. Each handler builds a new object on
 * every click; the four forms opened directly all receive the shared Global.MDIParentForm.
 */
using System;
using System.Windows.Forms;
using MiviRa.Common;
using MiviRa.Forms;
using MiviRa.Instruments.Microwave.NetworkAnalyzers;
using MiviRa.Instruments.Microwave.PowerMeters;

namespace MiviRa.Menus
{

    public class InstrumentMenuItem: MenuItem
    {
        MenuItem CommunicateWithInstrument =             new MenuItem("&Direct Communication");
        MenuItem AgilentNetworkAnalyzerSubMenu =         new MenuItem("&Network Analyzers");
        MenuItem AgilentNetworkAnalyzerCalibation =      new MenuItem("&Calibrate");
        MenuItem CommunicateWithAgilentNetworkAnalyzer = new MenuItem("&Communicate With");
        MenuItem PowerMetersMenuItem =                   new MenuItem("&Power Meters");
        MenuItem AgilentE4417TableEditorFormMenuItem =   new MenuItem("&Agilent E4417A Table Editor");
        MenuItem ModifyPowerSensorEEPROM =               new MenuItem("&Modify Power Sensor EEPROM");
        MenuItem AgilentE4417AEEPROMMenuItem =           new MenuItem("&Agilent E4417A EEPROM");
        MenuItem NWADataCollectionFormMenuItem =         new MenuItem("&Data Collection");

        public InstrumentMenuItem() : base("&Instrument")
        {
            // The top-level order follows these adds, and Signal Generators is appended last, so
            // it appears after Power Meters.
            MenuItems.Add(CommunicateWithInstrument);
            MenuItems.Add(AgilentNetworkAnalyzerSubMenu);
            MenuItems.Add(PowerMetersMenuItem);
            // Adding children to PowerMetersMenuItem turns it into a submenu; its three entries
            // are listed in this order.
            PowerMetersMenuItem.MenuItems.Add(ModifyPowerSensorEEPROM);
            PowerMetersMenuItem.MenuItems.Add(AgilentE4417AEEPROMMenuItem);
            PowerMetersMenuItem.MenuItems.Add(AgilentE4417TableEditorFormMenuItem);

            AgilentNetworkAnalyzerSubMenu.MenuItems.Add(AgilentNetworkAnalyzerCalibation);
            AgilentNetworkAnalyzerSubMenu.MenuItems.Add(NWADataCollectionFormMenuItem);
                
            CommunicateWithInstrument.Click += new EventHandler(CommunicateWithInstrumentClick);
            ModifyPowerSensorEEPROM.Click +=   new EventHandler(ModifyPowerSensorEEPROMClick);
            AgilentE4417AEEPROMMenuItem.Click+=new EventHandler(AgilentE4417AEEPROMMenuItemClick);
            AgilentE4417TableEditorFormMenuItem.Click += new EventHandler(AgilentE4417TableEditorFormMenuItemClick);
            NWADataCollectionFormMenuItem.Click += new EventHandler(NWADataCollectionFormMenuItemClick);
                
                // Held only in a local, so after the constructor this entry is reachable only
                // through this menu's MenuItems collection.
                MenuItem signalGeneratorSubMenu = new MenuItem ("&Signal Generators");
                MenuItems.Add (signalGeneratorSubMenu);
            }

        void CommunicateWithInstrumentClick(object sender, EventArgs e)
        {
            // The form gets a fixed title string and the shared MDI parent, passed by value here,
            // unlike the ref calls in the File and Database menus.
            InstrumentControlForm controlForm = new InstrumentControlForm("Control an instrument", Global.MDIParentForm);
            controlForm.Show();
        }

        void ModifyPowerSensorEEPROMClick(object sender, EventArgs e)
        {
            EEPROMPowerSensorManipluatorForm eepromManipForm = new EEPROMPowerSensorManipluatorForm(Global.MDIParentForm);
            eepromManipForm.Show();
        }

        void AgilentE4417AEEPROMMenuItemClick(object sender, EventArgs e)
        {
            AgilentE4417AEEPROMForm eepromForm = new AgilentE4417AEEPROMForm(Global.MDIParentForm);
            eepromForm.Show();
        }

        void AgilentE4417TableEditorFormMenuItemClick(object sender, EventArgs e)
        {
            AgilentE4417ATableEditorForm tableForm = new AgilentE4417ATableEditorForm(Global.MDIParentForm);
            tableForm.Show();
        }

        void NWADataCollectionFormMenuItemClick(object sender, EventArgs e)
        {
            // No form is created in this handler; a new Agilent8510C object is built with fixed
            // constructor arguments on each click, and showing the data collection window is left
            // to that object.
            Agilent8510C na = new Agilent8510C(0, 16, false, false);
            na.DisplayDataCollectionForm();
        }
    }
}
