namespace WpfMarqueeControl.My {
    [global::Microsoft.VisualBasic.HideModuleNameAttribute()]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal sealed class MySettingsProperty {
        
        [global::System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")]
        internal static global::WpfMarqueeControl.My.MySettings Settings {
            get {
                return global::WpfMarqueeControl.My.MySettings.Default;
            }
        }
    }
}
