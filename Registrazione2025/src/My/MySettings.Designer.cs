namespace Registrazione2025.My {
    
    
    /// <summary>
    /// The part's settings: the address of the activation service (ServizioAttivazioni), by default
    /// the stand-in on 127.0.0.1:8765; an app.config entry of the same name overrides it.
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.0.0.0")]
    internal sealed partial class MySettings : global::System.Configuration.ApplicationSettingsBase {
        
        private static MySettings defaultInstance = ((MySettings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new MySettings())));
        
        public static MySettings Default {
            get {
                return defaultInstance;
            }
        }
        
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.SpecialSettingAttribute(global::System.Configuration.SpecialSetting.WebServiceUrl)]
        [global::System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765/ServizioAttivazioni.asmx")]
        public string Registrazione2025_ServizioAttivazioniTSMensile2025_ServizioAttivazioni {
            get {
                return ((string)(this["Registrazione2025_ServizioAttivazioniTSMensile2025_ServizioAttivazioni"]));
            }
        }
    }
}
