using System;
using System.Collections.Specialized;
using System.Text;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Datenstructur zur Übergabe von Properties für eine Isolation
    /// </summary>
    [Serializable]
    public class AppDomainPropertyBag : StringDictionary
    {
        /// <summary>
        /// Name der AppDomain Property: Programm-Pfad (Backend)
        /// </summary>
        public const string AppDomainPropertyAppBinPath = "Sage.AppBinPath";

        /// <summary>
        /// Name der AppDomain Property: Ressourcen-Pfad (Backend)
        /// </summary>
        public const string AppDomainPropertyAppResPath = "Sage.AppResPath";

        /// <summary>
        /// Name der AppDomain Property: zusätzlicher Config-Pfad/Name (Backend)
        /// </summary>
        public const string AppDomainPropertyAppConfigFile = "Sage.AppConfigFile";

        /// <summary>
        /// Name des Daten-Kanals für die Weitergabe der Domäneneigenschaften.
        /// </summary>
        public const string AppDomainDataName = "Sage.AppDomainPropertyBag";

        /// <summary>
        /// Liest die Eigenschaften, die zuvor in die AppDomain übertragen wurden.
        /// </summary>
        /// <param name="appDomain">Die AppDomain, in der die Eigenschaften
        /// abzufragen sind.</param>
        public static AppDomainPropertyBag FromAppDomainData(AppDomain appDomain)
        {
            // Returns null when no bag was stored under this name in the domain.
            return (AppDomainPropertyBag)appDomain.GetData(AppDomainDataName);
        }

        /// <summary>
        /// Überträgt die Domänenspezifischen Eigenschaften für die Isolation in eine AppDomain.
        /// </summary>
        public static void ToAppDomainData(AppDomainPropertyBag propertyBag, AppDomain appDomain)
        {
            appDomain.SetData(AppDomainDataName, propertyBag);
        }

        /// <summary>
        /// The AppDomain-Property ETW (Event Tracing for Windows) Provider-Id
        /// </summary>
        public const string AppDomainTraceETWProviderId = "Sage.TraceETWProviderId";

        /// <summary>
        /// The AppDomain-Property TraceSource name
        /// </summary>
        public const string AppDomainTraceSource = "Sage.TraceSource";

        /// <summary>
        /// The AppDomain-Property TraceSourceLevel
        /// </summary>
        public const string AppDomainTraceSourceLevel = "Sage.TraceSourceLevel";

        /// <summary>
        /// The AppDomain-Property ServerMode
        /// </summary>
        public const string AppDomainServerMode = "ServerMode";

        /// <summary>
        /// The AppDomain-Property Workingdirectory
        /// </summary>
        public const string AppDomainWorkingDirectory = "WorkingDirectory";

        /// <summary>
        /// The AppDomain-Property WorkeId
        /// </summary>
        public const string AppDomainWorkerId = "WorkerID";

        #region Static Properties

        /// <summary>
        /// Holds the Objectreference for the current Application
        /// </summary>
        public static AppDomainPropertyBag Current { get; set; }

        #endregion Static Properties

        #region Public Methods

        /// <summary>
        /// Produces "key":="value" pairs separated by ';', e.g. two entries give "a":="1";"b":="2".
        /// StringDictionary lowercases keys, and values holding ';' or ":=" do not survive Split.
        /// </summary>
        public string Join()
        {
            var sb = new StringBuilder();

            // The flag is true once an entry is written, so a separator goes only between entries.
            bool first = false;

            foreach (System.Collections.DictionaryEntry keyValuePair in this) {
                if (first) {
                    sb.Append(";");
                }

                sb.Append("\"");
                sb.Append(keyValuePair.Key);
                sb.Append("\"");
                sb.Append(":=");
                sb.Append("\"");
                sb.Append(keyValuePair.Value);
                sb.Append("\"");

                first = true;
            }

            return sb.ToString();
        }

        /// <summary>
        /// Reverses Join into an existing bag. A pair without ":=" gets a null value, and a key
        /// already present throws from Add.
        /// </summary>
        public static void Split(string argument, AppDomainPropertyBag propertyBag)
        {
            foreach (string pair in argument.Split(new[] { ";" }, StringSplitOptions.RemoveEmptyEntries)) {
                var splittedPairs = pair.Split(new[] { ":=" }, StringSplitOptions.None);

                var key = splittedPairs[0];
                var value = splittedPairs.Length > 1 ? splittedPairs[1] : null;

                if (!string.IsNullOrEmpty(key)) {
                    // Removes only quotes at the ends; whitespace around keys and values is kept.
                    key = key.Trim(new[] { '"' });

                    if (value != null) {
                        value = value.Trim(new[] { '"' });
                    }

                    propertyBag.Add(key, value);
                }
            }
        }
        #endregion Public Methods
    }
}
