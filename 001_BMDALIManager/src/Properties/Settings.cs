/*
 * Holds the manager's settings on ApplicationSettingsBase: six user-scoped search and monitoring
 * values that Save stores per user, and one read-only application-scoped broadcast address. Each
 * property reads or writes the base indexer under its own setting name and casts the stored object
 * to the declared type.
 */
namespace BMDALI_Manager.Properties
{
    /// <summary>
    /// The program's settings. The user-scoped ones are saved per user by Save(); BroadcastAddress
    /// is set in the program's .exe.config (App.config).
    /// </summary>
    internal sealed class Settings : System.Configuration.ApplicationSettingsBase
    {
        public override void Save()
        {
            // Mono saves a setting still at its default as empty, so each is given its value first.
            foreach (System.Configuration.SettingsProperty property in Properties)
            {
                // Only user-scoped properties are reassigned; BroadcastAddress is
                // application-scoped and is left as read from the config.
                if (property.Attributes[typeof(System.Configuration.UserScopedSettingAttribute)] != null)
                {
                    // The self-assignment goes through the indexer's setter, so the value is
                    // stored explicitly rather than left implied by its DefaultSettingValue.
                    this[property.Name] = this[property.Name];
                }
            }
            // The base save runs only after the loop has reassigned every user-scoped value.
            base.Save();
        }

        [System.Configuration.UserScopedSetting()]
        [System.Configuration.DefaultSettingValue("False")]
        public bool BroadcastSearch
        {
            // When no saved value exists, the settings system converts the DefaultSettingValue
            // text "False" to a bool, which the cast then unboxes.
            get { return ((bool)(this["BroadcastSearch"])); }
            set { this["BroadcastSearch"] = value; }
        }

        [System.Configuration.UserScopedSetting()]
        [System.Configuration.DefaultSettingValue("8000")]
        public int ListenTimeOut
        {
            get { return ((int)(this["ListenTimeOut"])); }
            set { this["ListenTimeOut"] = value; }
        }

        [System.Configuration.UserScopedSetting()]
        [System.Configuration.DefaultSettingValue("DCBMMonitor.exe")]
        public string DCBMMonitor
        {
            get { return ((string)(this["DCBMMonitor"])); }
            set { this["DCBMMonitor"] = value; }
        }

        [System.Configuration.UserScopedSetting()]
        [System.Configuration.DefaultSettingValue("192.168.1")]
        public string SearchBase
        {
            get { return ((string)(this["SearchBase"])); }
            set { this["SearchBase"] = value; }
        }

        [System.Configuration.UserScopedSetting()]
        [System.Configuration.DefaultSettingValue("1")]
        public byte SearchStart
        {
            get { return ((byte)(this["SearchStart"])); }
            set { this["SearchStart"] = value; }
        }

        [System.Configuration.UserScopedSetting()]
        [System.Configuration.DefaultSettingValue("254")]
        public byte SearchEnd
        {
            get { return ((byte)(this["SearchEnd"])); }
            set { this["SearchEnd"] = value; }
        }

        /// <summary>
        /// Where searches and broadcast updates are sent.
        /// </summary>
        [System.Configuration.ApplicationScopedSetting()]
        [System.Configuration.DefaultSettingValue("255.255.255.255")]
        public string BroadcastAddress
        {
            // There is no setter, so changing this value means editing the config file, not
            // calling Save.
            get { return ((string)(this["BroadcastAddress"])); }
        }
    }
}
