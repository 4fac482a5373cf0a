using System.Configuration;

namespace MiviRa.Forms
{
    public sealed class Settings : ApplicationSettingsBase
    {
        public static readonly Settings Default = new Settings();

        /// <summary>
        /// The database: a DataSet kept as one XML file with its schema.
        /// </summary>
        [UserScopedSetting, DefaultSettingValue("MiviRa.xml")]
        public string DatabaseFile
        {
            get { return (string)this["DatabaseFile"]; }
            set { this["DatabaseFile"] = value; }
        }
    }
}
