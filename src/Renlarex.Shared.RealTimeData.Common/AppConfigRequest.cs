/*
 * Carries an application request for a part's configuration, storing every value under a string
 * key in the underlying data container through GetValue, the indexer and GetChild/SetChild, so the
 * properties hold no fields of their own. The two parameterised constructors write the same keys
 * and differ only in whether ReturnCount is passed in or set to false. FetchFactor, the resource
 * and timeout flags, ExtendedPaging and the nested RequestConfiguration travel with the request.
 * FilteredData is an ordinary auto-property and is not kept under any container key.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	public class AppConfigRequest : ApplicationRequest
	{
		#region ------------------------- CONSTRUCTION -------------------------

		public AppConfigRequest() { }
		/// <summary>
		/// Hands the element to the base constructor and writes no keys here, so no property gets a
		/// default on this path.
		/// </summary>
		public AppConfigRequest(IDataContainerElement container)
			: base(container)
		{ }

		public AppConfigRequest(string partKey, string datasourceKey, string configurationId, bool ignoreHighResourcesFlag, int fetchFactor)
		{
			PartKey = partKey;
			ConfigurationId = configurationId;
			IgnoreHighResourcesFlag = ignoreHighResourcesFlag;
			FetchFactor = fetchFactor;
			// The shorter overload writes false into ReturnCount explicitly, so a request built
			// this way carries the key rather than leaving it unset.
			ReturnCount = false;
		}

		public AppConfigRequest(string partKey, string datasourceKey, string configurationId, bool ignoreHighResourcesFlag, int fetchFactor, bool returnCount)
		{
			PartKey = partKey;
			ConfigurationId = configurationId;
			IgnoreHighResourcesFlag = ignoreHighResourcesFlag;
			FetchFactor = fetchFactor;
			ReturnCount = returnCount;
		}

		#endregion

		#region ------------------------- PROPERTIES -------------------------

		/// <summary>
		/// Item: Part (or Element)
		/// </summary>
		[MetadataProperty()]
		public string PartKey
		{
			get { return GetValue<string>("PartKey"); }
			set { this["PartKey"] = value; }
		}

		[MetadataProperty()]
		public string ConfigurationId
		{
			get { return GetValue<string>("ConfigurationId"); }
			set { this["ConfigurationId"] = value; }
		}

		[MetadataProperty()]
		public bool IgnoreHighResourcesFlag
		{
			get { return GetValue<bool>("IgnoreHighResourcesFlag"); }
			set { this["IgnoreHighResourcesFlag"] = value; }
		}

		[MetadataProperty()]
		public bool ReturnCount
		{
			get { return GetValue<bool>("ReturnCount"); }
			set { this["ReturnCount"] = value; }
		}

		[MetadataProperty()]
		public int FetchFactor
		{
			get { return GetValue<int>("FetchFactor"); }
			set { this["FetchFactor"] = value; }
		}

		[MetadataProperty()]
		public RequestConfigurationData RequestConfiguration
		{
			// Kept under the child key "Configuration", not under the property name. No factory
			// delegate is passed to GetChild, unlike the Parameters getters in the Call*Request
			// types.
			get { return GetChild<RequestConfigurationData>("Configuration"); }
			set { SetChild<RequestConfigurationData>(value, "Configuration"); }
		}

		/// <summary>
		/// Zeigt an, ob der für Abfragen ressourcen intensive Timeout verwendet werden soll.
		/// </summary>
		[MetadataProperty()]
		public bool UseExtendedTimeout
		{
			get { return GetValue<bool>("UseExtendedTimeout"); }
			set { this["UseExtendedTimeout"] = value; }
		}

		[MetadataProperty()]
		public int ExtendedPaging
		{
			get { return GetValue<int>("ExtendedPaging"); }
			set { this["ExtendedPaging"] = value; }
		}

		#endregion

		#region ------------------------- NON-METADATA-PROPERTIES -------------------------

		/// <summary>
		/// Has no MetadataProperty attribute and no container key, so assigning it changes none of
		/// the values the indexer-backed properties read.
		/// </summary>
		public Renlarex.Shared.RealTimeData.Common.DataQueryResult FilteredData { get; set; }

		#endregion

		#region ------------------------- METHODS -------------------------

		public override string ToString()
		{
			// Reports only ApplicationId, PartKey and ConfigurationId. The flags, FetchFactor and
			// the nested configuration are left out of the text.
			return string.Format("AppConfigRequest: ApplicationId={0}, PartKey={1}, ConfigurationId={2}", ApplicationId, PartKey, ConfigurationId);
		}

		#endregion
	}
}
