using System.Configuration;

namespace Controllers.Properties
{
    /// <summary>
    /// The user's settings. The defaults stand here (not in app.config, which would keep Mono's
    /// Save from writing them); Save writes the user's own copy. Folders are relative to the
    /// folder the program starts in.
    /// </summary>
    internal sealed class Settings : ApplicationSettingsBase
    {
        /// <summary>
        /// Mono writes a setting left at its default as empty, so each is set before it is saved.
        /// </summary>
        public override void Save()
        {
            foreach (SettingsProperty property in Properties)
            {
                this[property.Name] = this[property.Name];
            }
            base.Save();
        }

        /// <summary>
        /// The file name offered by the export and import dialogs.
        /// </summary>
        [UserScopedSetting]
        [DefaultSettingValue("Report.xls")]
        public string Filename
        {
            get { return (string)this["Filename"]; }
            set { this["Filename"] = value; }
        }

        /// <summary>
        /// The folder of the network databases, one .mdb per controller.
        /// </summary>
        [UserScopedSetting]
        [DefaultSettingValue("Data")]
        public string DataFolder
        {
            get { return (string)this["DataFolder"]; }
            set { this["DataFolder"] = value; }
        }

        /// <summary>
        /// The folder of StatusReports.mdb, which holds the templates, tests and records.
        /// </summary>
        [UserScopedSetting]
        [DefaultSettingValue(".")]
        public string ConfigFolder
        {
            get { return (string)this["ConfigFolder"]; }
            set { this["ConfigFolder"] = value; }
        }

        /// <summary>
        /// Minutes between the two polls of an emergency test.
        /// </summary>
        [UserScopedSetting]
        [DefaultSettingValue("180")]
        public int Delay
        {
            get { return (int)this["Delay"]; }
            set { this["Delay"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("True")]
        public bool AutoSave
        {
            get { return (bool)this["AutoSave"]; }
            set { this["AutoSave"] = value; }
        }

        /// <summary>
        /// Minutes a function test is given before the second poll.
        /// </summary>
        [UserScopedSetting]
        [DefaultSettingValue("5")]
        public int FunctionDelay
        {
            get { return (int)this["FunctionDelay"]; }
            set { this["FunctionDelay"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("0")]
        public int LastTemplate
        {
            get { return (int)this["LastTemplate"]; }
            set { this["LastTemplate"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("0")]
        public int LastTest
        {
            get { return (int)this["LastTest"]; }
            set { this["LastTest"] = value; }
        }
    }
}
