using System;

using Renlarex.Core.Data;

using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Element für Konfigurationseinträge
    /// </summary>
	[Serializable]
	public class DataEditConfiguration : MetadataElement
	{
        #region Constructors

		/// <summary>
		/// Stellt ein Container für Configuration-Metadaten zur Verfügung.
		/// </summary>
        public DataEditConfiguration() : this(0, 0) { }
		/// <summary>
		/// Stellt ein Container für Configuration-Metadaten zur Verfügung.
		/// </summary>
		/// <param name="capacity">Leistungsoptimierung: Anzahl vorausgesehener intern verwalteter Eigenschaften</param>
		/// <param name="childrenCapacity">Leistungsoptimierung: Anzahl vorausgesehener Unterelemente</param>
        public DataEditConfiguration(int capacity, int childrenCapacity) : base(capacity, childrenCapacity) { SetKeyElements(_keyElements); }
		/// <summary>
		/// Stellt ein Container für Configuration-Metadaten zur Verfügung.
		/// </summary>
		/// <param name="container">Ursprungscontainer für Metadaten</param>
        public DataEditConfiguration(IDataContainerElement container) : base(container) { SetKeyElements(_keyElements); }
		/// <summary>
		/// Stellt ein Container für Configuration-Metadaten mit Schlüssel und Wert zur Verfügung.
		/// </summary>
		/// <param name="key">Schlüssel</param>
		/// <param name="value">Wert</param>
        public DataEditConfiguration(string key, string value)
        {
            // The base parameterless constructor runs first; key elements are set only after Key
            // is assigned.
            Key = key;
            Value = value;
            SetKeyElements(_keyElements);
        }
    #endregion Constructors

        #region shared properties

        /// <summary>
        /// Key alone identifies an entry, so two entries with the same key count as the same entry.
        /// </summary>
        private static readonly string[] _keyElements = { "Key" };

        #endregion shared properties

        #region properties

        /// <summary>
        /// Key
        /// </summary>
        public string Key { get { return GetValue<string>("Key"); } set { this["Key"] = value; OnKeyChanged(); } }

        /// <summary>
        /// Value
        /// </summary>
        public string Value { get { return GetValue<string>("Value"); } set { this["Value"] = value; } }
    #endregion properties

        #region ToString
        /// <summary>
        /// Zeichenfolgendarstellung.
        /// </summary>
        public override string ToString()
        {
            // The prefix "ConfigurationUnit" does not match the class name; anything that parses
            // this output should use the prefix as written.
            return String.Format("ConfigurationUnit: Key={0}, Value={1}", this.Key, this.Value);
        }
        #endregion ToString
    }
}
