namespace Renlarex.OfficeLine.Data.Devices.Global.Properties {
    using System;
    
    
    /// <summary>
    ///   Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsResourceGenerator.SageResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal sealed class Resources {
        private static Renlarex.Core.Resources.ResourceManagerFactory _factory;

        internal Resources() {
        }
        
        /// <summary>
        ///   Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        ///   Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        /// </summary>
        // Übernommen vom VS-Code-Generator
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return _resourceCulture;
            }
            set {
                _resourceCulture = value;
            }
        }
        
        /// <summary>
        ///   Der zum Abrufen der Ressourcen verwendete ResourceManagerFactory.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static Renlarex.Core.Resources.ResourceManagerFactory ResourceManagerFactory {
            get {
                if (object.ReferenceEquals(_factory, null)) {
                    _factory = new Renlarex.Core.Resources.ResourceManagerFactory(@"Renlarex.OfficeLine.Data.Devices.Global.Properties.Resources", typeof(Resources).Assembly);
                }
                return _factory;
            }
        }
        
        /// <summary>
        ///   Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                return ResourceManagerFactory.GetResourceManager(_resourceCulture);
            }
        }
        
        internal static string GlobalDatabaseOpenError {
            get {
                return ResourceManager.GetString("GlobalDatabaseOpenError", _resourceCulture);
            }
        }
        
        internal static string NoGlobalDatabaseError {
            get {
                return ResourceManager.GetString("NoGlobalDatabaseError", _resourceCulture);
            }
        }

        /// <summary>Holt den String anhand der Bibliotheksnummer</summary>
        /// <param name="resourceNumber">Resource Nummer</param>
        /// <returns>Resourcen Nachricht</returns>
        internal static string GetString(short resourceNumber)
        {
            string name = "str" + resourceNumber.ToString("#####", System.Globalization.CultureInfo.InvariantCulture);
            return ResourceManager.GetString(name, _resourceCulture);
        }

        private static global::System.Globalization.CultureInfo _resourceCulture = global::System.Globalization.CultureInfo.CurrentCulture;
    }
}
