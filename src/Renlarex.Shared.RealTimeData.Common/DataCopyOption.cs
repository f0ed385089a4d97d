using System;

using Renlarex.Core.Data;

using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Element für Kopieroptionen
    /// </summary>
	[Serializable]
    [MetadataType]
	public class DataCopyOption : MetadataElement
	{
    #region Constructors

		/// <summary>
		/// Stellt ein Container für DataCopyOptions-Metadaten zur Verfügung.
		/// </summary>
        public DataCopyOption() : this(0, 0) { }
		/// <summary>
		/// Stellt ein Container für DataCopyOptions-Metadaten zur Verfügung.
		/// </summary>
		/// <param name="capacity">Leistungsoptimierung: Anzahl vorausgesehener intern verwalteter Eigenschaften</param>
		/// <param name="childrenCapacity">Leistungsoptimierung: Anzahl vorausgesehener Unterelemente</param>
        public DataCopyOption(int capacity, int childrenCapacity) : base(capacity, childrenCapacity) { }
		/// <summary>
		/// Stellt ein Container für DataCopyOptions-Metadaten zur Verfügung.
		/// </summary>
		/// <param name="container">Ursprungscontainer für Metadaten</param>
        public DataCopyOption(IDataContainerElement container) : base(container) { }
    #endregion Constructors

        #region Properties

		/// <summary>
        /// Index
		/// </summary>
		[MetadataProperty()]
        public int Index { get { return GetValue<int>("Index"); } set { this["Index"] = value; } }

		/// <summary>
	    /// Value
		/// </summary>
		[MetadataProperty()]
        public string Value { get { return GetValue<string>("Value"); } set { this["Value"] = value; } }

		/// <summary>
        /// ActiveByIndex
		/// </summary>
		[MetadataProperty()]
        public string ActiveByIndex { get { return GetValue<string>("ActiveByIndex"); } set { this["ActiveByIndex"] = value; } }

		/// <summary>
        /// DataRecordPartnerId
		/// </summary>
		[MetadataProperty()]
        public string DataRecordPartnerId { get { return GetValue<string>("DataRecordPartnerId"); } set { this["DataRecordPartnerId"] = value; } }

		/// <summary>
        /// DataRecordPackageId
		/// </summary>
		[MetadataProperty()]
        public string DataRecordPackageId { get { return GetValue<string>("DataRecordPackageId"); } set { this["DataRecordPackageId"] = value; } }

		/// <summary>
        /// DataRecordName
		/// </summary>
		[MetadataProperty()]
        public string DataRecordName { get { return GetValue<string>("DataRecordName"); } set { this["DataRecordName"] = value; } }

        /// <summary>
        /// Voller Name des Verzeichnissatzes aus Name, Partner-Id und Paket-Id
        /// </summary>
        public string DataRecordFullName
        {
            get
            {
                if (string.IsNullOrEmpty(DataRecordName) || string.IsNullOrEmpty(DataRecordPartnerId) ||
                    string.IsNullOrEmpty(DataRecordPackageId))
                {
                    // If any of the three parts is null or empty, the result is an empty string
                    // rather than a partial key.
                    return "";
                }
                else
                {
                    // All three parts are present at this point, so the key is always built from
                    // complete input.
                    return Formatting.BuildMetadataSolutionKey(DataRecordName, DataRecordPartnerId, DataRecordPackageId);
                }
            }
        }

        /// <summary>
        /// Voller Name des Datensatzes
        /// </summary>
        public string DataFullName { get { return DataRecordFullName; } }

    #endregion Properties

        #region ToString
        /// <summary>
        /// Zeichenfolgendarstellung.
        /// </summary>
        public override string ToString()
        {
            // No key elements are set in the shown code, so KeyValue comes from the base class.
            return String.Format("DataCopyOption: Key={0}", this.KeyValue);
        }
        #endregion ToString
    }
}
