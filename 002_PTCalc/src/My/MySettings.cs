/*
 * Holds the program's settings as a subclass of ApplicationSettingsBase with one shared default
 * instance. Each property reads and writes the base indexer under its own name and casts the value
 * to its type. When the config file has no value, the DefaultSettingValue string is converted to
 * that type. Tests reach Settings through MySettingsProperty by reflection and change Inch and
 * ServiceUrl.
 */
namespace PTCalc.My
{
    using System.Configuration;

    /// <summary>
    /// The program's settings (My.Settings), read from the program's config file (App.config),
    /// with the same defaults here. The choices of the service-factor dialog are user settings
    /// (Save()); the others are application settings, the only scope Mono's settings provider
    /// reads from the config file.
    /// </summary>
    internal sealed class MySettings : ApplicationSettingsBase
    {
        /// <summary>
        /// Synchronized returns a wrapper that serializes access to the settings, and Default
        /// always returns that wrapper.
        /// </summary>
        private static MySettings defaultInstance = (MySettings)Synchronized(new MySettings());

        public static MySettings Default
        {
            get { return defaultInstance; }
        }

        [ApplicationScopedSetting]
        [DefaultSettingValue("1")]
        public int lng
        {
            // The cast unboxes the stored value; a value of another type throws
            // InvalidCastException. With no config entry, "1" is read as int 1.
            get { return (int)this["lng"]; }
            set { this["lng"] = value; }
        }

        [ApplicationScopedSetting]
        [DefaultSettingValue("False")]
        public bool Inch
        {
            // "False" is converted to false, so inch units are off unless the config file says
            // otherwise.
            get { return (bool)this["Inch"]; }
            set { this["Inch"] = value; }
        }

        [ApplicationScopedSetting]
        [DefaultSettingValue("False")]
        public bool MetricPulleys
        {
            get { return (bool)this["MetricPulleys"]; }
            set { this["MetricPulleys"] = value; }
        }

        [ApplicationScopedSetting]
        [DefaultSettingValue("False")]
        public bool QDClassicalPulleys
        {
            get { return (bool)this["QDClassicalPulleys"]; }
            set { this["QDClassicalPulleys"] = value; }
        }

        [ApplicationScopedSetting]
        [DefaultSettingValue("False")]
        public bool QDNarrowWedgePulleys
        {
            get { return (bool)this["QDNarrowWedgePulleys"]; }
            set { this["QDNarrowWedgePulleys"] = value; }
        }

        [ApplicationScopedSetting]
        [DefaultSettingValue("False")]
        public bool SlipCoefficient
        {
            get { return (bool)this["SlipCoefficient"]; }
            set { this["SlipCoefficient"] = value; }
        }

        /// <summary>
        /// The default points at the loopback port 8766; RunUpdate in the tests replaces it with
        /// its own port and then restores it.
        /// </summary>
        [ApplicationScopedSetting]
        [DefaultSettingValue("http://127.0.0.1:8766/Service/")]
        public string ServiceUrl
        {
            get { return (string)this["ServiceUrl"]; }
            set { this["ServiceUrl"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("")]
        public string BothSF
        {
            get { return (string)this["BothSF"]; }
            set { this["BothSF"] = value; }
        }

        [UserScopedSetting]
        [DefaultSettingValue("")]
        public string SF
        {
            get { return (string)this["SF"]; }
            set { this["SF"] = value; }
        }
    }

    /// <summary>
    /// Gives callers a static Settings property that always returns the same Default instance.
    /// </summary>
    internal static class MySettingsProperty
    {
        internal static MySettings Settings
        {
            get { return MySettings.Default; }
        }
    }
}
