/*
 * Each database form loads its own DataSet, schema included, from the file named by the
 * DatabaseFile setting, and starts empty when that file doesn't exist. The Save button is docked
 * at the bottom and writes the DataSet back to the same file. WorkForm adds a Work table with
 * three columns when the file has none and edits it in a grid. DatabaseUtilitiesForm shows every
 * table in a DataGrid.
 */
using System;
using System.Data;
using System.IO;
using System.Windows.Forms;

namespace MiviRa.Forms
{
    /// <summary>
    /// Loads the database from the DatabaseFile setting; its Save button writes it back.
    /// </summary>
    public class DatabaseForm : Form
    {
        protected DataSet Database = new DataSet("MiviRa");
        Button SaveButton = new Button { Text = "&Save", Dock = DockStyle.Bottom };

        protected DatabaseForm(string caption, Form mdiParent)
        {
            Text = caption;
            MdiParent = mdiParent;
            if (File.Exists(Settings.Default.DatabaseFile))
                Database.ReadXml(Settings.Default.DatabaseFile, XmlReadMode.ReadSchema);
            Controls.Add(SaveButton);
            SaveButton.Click += new EventHandler(SaveButtonClick);
        }

        void SaveButtonClick(object sender, EventArgs e)
        {
            // EndCurrentEdit pushes a row that is still being typed into its DataTable; without it
            // an uncommitted new row is left out of the written file.
            foreach (DataTable table in Database.Tables)
                BindingContext[Database, table.TableName].EndCurrentEdit();
            Database.WriteXml(Settings.Default.DatabaseFile, XmlWriteMode.WriteSchema);
        }
    }

    public class WorkForm : DatabaseForm
    {
        public WorkForm(ref Form mdiParent) : base("Work", mdiParent)
        {
            if (!Database.Tables.Contains("Work"))
                Database.Tables.Add("Work").Columns.AddRange(new[] { new DataColumn("Model"), new DataColumn("SerialNumber"), new DataColumn("Connector") });
            DataGridView workGrid = new DataGridView { DataSource = Database, DataMember = "Work", Dock = DockStyle.Fill };
            Controls.Add(workGrid);
            // BringToFront makes the Fill grid dock last, so it takes only the space left above
            // the Save button.
            workGrid.BringToFront();
        }
    }

    public class DatabaseUtilitiesForm : DatabaseForm
    {
        public DatabaseUtilitiesForm(ref Form mdiParent) : base("Database Tables", mdiParent)
        {
            DataGrid tablesGrid = new DataGrid { DataSource = Database, Dock = DockStyle.Fill };
            Controls.Add(tablesGrid);
            tablesGrid.BringToFront();
        }
    }
}
