/*
 * Exposes six application-scoped string settings that pair an assembly file name with a class name
 * for each of three parts: client core, server core and application context provider. Each getter
 * reads its value by name from ApplicationSettingsBase, which falls back to the value in the
 * property's DefaultSettingValue attribute when configuration gives none. Being
 * application-scoped, none of them has a setter.
 */
namespace Renlarex.Shared.RealTimeData.Common.Properties {
    
    
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "12.0.0" +
        ".0")]
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase {
        
        /// <summary>
        /// Built once, when the static fields of Settings are first initialized. Synchronized wraps
        /// the instance so that access to its settings is synchronized across threads. The cast
        /// back to Settings lets Default return the typed properties.
        /// </summary>
        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));
        
        public static Settings Default {
            get {
                return defaultInstance;
            }
        }
        
        /// <summary>
        /// The default is an assembly file name for the client core, paired with the type name held
        /// in ClientCoreClass. The server core and application context provider entries below
        /// follow the same pairing.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("Renlarex.Shared.ControlCenter.SDataClient.dll")]
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        public string ClientCoreAssembly {
            get {
                return ((string)(this["ClientCoreAssembly"]));
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("Renlarex.Shared.ControlCenter.SDataClient.ClientCore")]
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        public string ClientCoreClass {
            get {
                return ((string)(this["ClientCoreClass"]));
            }
        }
        
        /// <summary>
        /// Changing this value alone leaves ServerCoreClass unchanged, so the two should be kept
        /// consistent.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("Renlarex.Shared.RealTimeData.Core.dll")]
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        public string ServerCoreAssembly {
            get {
                return ((string)(this["ServerCoreAssembly"]));
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("Renlarex.Shared.RealTimeData.Core.RealTimeDataCore")]
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        public string ServerCoreClass {
            get {
                return ((string)(this["ServerCoreClass"]));
            }
        }
        
        /// <summary>
        /// Its partner is ApplicationContextProviderClass.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("Renlarex.OfficeLine.Shared.RealTimeData.Client.dll")]
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        public string ApplicationContextProviderAssembly {
            get {
                return ((string)(this["ApplicationContextProviderAssembly"]));
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("Renlarex.OfficeLine.Shared.RealTimeData.Client.SharedFunctions")]
        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        public string ApplicationContextProviderClass {
            get {
                return ((string)(this["ApplicationContextProviderClass"]));
            }
        }
    }
}
