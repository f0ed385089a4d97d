namespace Renlarex.Shared.ControlCenter.SDataClient.Properties {
    using System;
    
    
    /// <summary>
    ///   Eine stark typisierte Ressourcenklasse zum Suchen von lokalisierten Zeichenfolgen usw.
    /// </summary>
    // Diese Klasse wurde von der StronglyTypedResourceBuilder automatisch generiert
    // -Klasse über ein Tool wie ResGen oder Visual Studio automatisch generiert.
    // Um Änderungen hinzuzufügen oder zu entfernen, bearbeiten Sie die .ResX-Datei und führen Sie dann ResGen
    // mit der /str-Option erneut aus, oder Sie erstellen Ihr VS-Projekt neu.
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("Renlarex.Shared.Tools.VsResourceGenerator.SageResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal sealed class Resources {

        private static global::Renlarex.Core.Resources.ResourceManagerFactory _factory;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources() {
        }

        /// <summary>
        ///   Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        ///   Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        /// </summary>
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
        ///   Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::Renlarex.Core.Resources.ResourceManagerFactory ResourceManagerFactory {
            get {
				if (object.ReferenceEquals(_factory, null)) {
                    global::Renlarex.Core.Resources.ResourceManagerFactory factory = new global::Renlarex.Core.Resources.ResourceManagerFactory("Renlarex.Shared.ControlCenter.SDataClient.Properties.Resources", typeof(Resources).Assembly);
                    _factory = factory;
                }
                return _factory;
            }
        }

        /// <summary>
        /// 	Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                return ResourceManagerFactory.GetResourceManager(_resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Verbindung zum Applicationserver kann nicht hergestellt werden. ähnelt.
        /// </summary>
        internal static string AppServerConnectionFailed {
            get {
                return ResourceManager.GetString("AppServerConnectionFailed", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Applicationserver konnte nicht gestartet werden, oder eine anderer benötigter Dienst liefert einen internen Fehler. ähnelt.
        /// </summary>
        internal static string AppServerDamaged {
            get {
                return ResourceManager.GetString("AppServerDamaged", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Verbindung zur Datenbank kann nicht hergestellt werden. ähnelt.
        /// </summary>
        internal static string DatabaseConnectionFailed {
            get {
                return ResourceManager.GetString("DatabaseConnectionFailed", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Datenbank von Real Time Data wird von der SData-Serverinstanz und Real Time Addin nicht benutzt. ähnelt.
        /// </summary>
        internal static string DatabaseNotShared {
            get {
                return ResourceManager.GetString("DatabaseNotShared", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Definition für &apos;{0}&apos; ist nicht korrekt z.B. die Syntax des Expression-Ausdrucks ist falsch. ähnelt.
        /// </summary>
        internal static string ElementDefinitionInvalid {
            get {
                return ResourceManager.GetString("ElementDefinitionInvalid", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Weiterführende Informationen finden Sie in der Online-Hilfe im Kapitel &quot;RealTime Data&quot;. ähnelt.
        /// </summary>
        internal static string ExtendedInfoInTroubleshooting {
            get {
                return ResourceManager.GetString("ExtendedInfoInTroubleshooting", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Fehler {0} aufgetreten ähnelt.
        /// </summary>
        internal static string InternalErrorOccured {
            get {
                return ResourceManager.GetString("InternalErrorOccured", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Der Name des Applicationserver konnte nicht aufgelöst werden. ähnelt.
        /// </summary>
        internal static string NameResolutionFailureReasson {
            get {
                return ResourceManager.GetString("NameResolutionFailureReasson", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Mögliche Ursachen: ähnelt.
        /// </summary>
        internal static string PossibleReasons {
            get {
                return ResourceManager.GetString("PossibleReasons", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Anforderung konnte nicht verarbeitet werden. Interner Fehler ({0}). ähnelt.
        /// </summary>
        internal static string RequestCoultNotBeProcessed {
            get {
                return ResourceManager.GetString("RequestCoultNotBeProcessed", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Ein unbekannter Fehler in der Anforderung ist aufgetreten. ähnelt.
        /// </summary>
        internal static string RequestUnknownError {
            get {
                return ResourceManager.GetString("RequestUnknownError", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Sucht eine lokalisierte Zeichenfolge, die Die Anmeldung ist fehlgeschlagen. Es wird eine gültige Benuterkennung und Kennwort benötigt. ähnelt.
        /// </summary>
        internal static string UserNamePasswordInvalid {
            get {
                return ResourceManager.GetString("UserNamePasswordInvalid", _resourceCulture);
            }
        }
        
        /// <summary>
        ///   Leitet numerische Zeichenfolgen-Ressource weiter.
        /// </summary>
        internal static string GetString(short resourceNumber) {
            string resourceKey = "str"+resourceNumber.ToString("#####",global::System.Globalization.CultureInfo.InvariantCulture);
            return ResourceManager.GetString(resourceKey, _resourceCulture);
        }
        
        internal static string RequestCoultNotBeProcessedFormat(object arg0) {
            return System.String.Format(RequestCoultNotBeProcessed, arg0);
        }

        private static global::System.Globalization.CultureInfo _resourceCulture = global::System.Globalization.CultureInfo.CurrentCulture;
    }
}
