namespace Licenza2026.My {
    
    
    [global::Microsoft.VisualBasic.HideModuleNameAttribute()]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal sealed class MySettingsProperty {
        [global::System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")]
        internal static global::Licenza2026.My.MySettings Settings {
            get {
                return global::Licenza2026.My.MySettings.Default;
            }
        }
    }
}
