namespace WpfMarqueeControl.My {
    // The project's settings class that My.Settings returns; the control keeps no settings of its own.
    internal sealed partial class MySettings : global::System.Configuration.ApplicationSettingsBase {
        private static MySettings defaultInstance = ((MySettings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new MySettings())));
        public static MySettings Default {
            get {
                return defaultInstance;
            }
        }
    }
}
