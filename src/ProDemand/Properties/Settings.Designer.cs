namespace ProDemand.Properties
{
    /// <summary>
    /// ProDemand's settings. The addresses are placeholders: a host points them at the service in
    /// its own .config (section applicationSettings/ProDemand.Properties.Settings).
    /// </summary>
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase
    {
        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));

        public static Settings Default
        {
            get { return defaultInstance; }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("https://api.prodemand.example/v1")]
        public string baseURI
        {
            get { return ((string)(this["baseURI"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("https://auth.prodemand.example/v1")]
        public string authURI
        {
            get { return ((string)(this["authURI"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("discovery")]
        public string apiDiscoveryService
        {
            get { return ((string)(this["apiDiscoveryService"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("EndPoints.json")]
        public string EndPoints
        {
            get { return ((string)(this["EndPoints"])); }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("EndPointsAuth.json")]
        public string EndPointsAuth
        {
            get { return ((string)(this["EndPointsAuth"])); }
        }

        /// <summary>
        /// The day of the last discovery; unset until the first one.
        /// </summary>
        [global::System.Configuration.UserScopedSettingAttribute()]
        public global::System.DateTime DiscoveryDate
        {
            get { return ((global::System.DateTime)(this["DiscoveryDate"])); }
            set { this["DiscoveryDate"] = value; }
        }
    }
}
