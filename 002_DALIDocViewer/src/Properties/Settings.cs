namespace DALIDocViewer.Properties
{
    /// <summary>
    /// The program's settings, read from DALIDocViewer.exe.config.
    /// </summary>
    internal sealed class Settings : System.Configuration.ApplicationSettingsBase
    {
        private static Settings defaultInstance = new Settings();

        public static Settings Default
        {
            get { return defaultInstance; }
        }

        /// <summary>
        /// Where button commands and trace lines are sent.
        /// </summary>
        [System.Configuration.ApplicationScopedSetting]
        [System.Configuration.DefaultSettingValue("255.255.255.255")]
        public string BroadcastAddress
        {
            get { return (string)this["BroadcastAddress"]; }
        }
    }
}
