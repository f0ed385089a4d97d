/*
 * Groups the query settings sent with a configuration request: a row limit, a sort field and
 * direction, a drilldown child, named parameters, field filters, part fields and a comfort filter
 * string. AppConfigRequest keeps an instance of it under its "Configuration" child key. Scalar
 * values use GetValue and the indexer, while the four nested objects go through GetChild and
 * SetChild.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable()]
	public class RequestConfigurationData : DataContainer
	{
		#region Construction

		public RequestConfigurationData() { }
		public RequestConfigurationData( IDataContainerElement container) : base( container) { }
		#endregion

		#region Properties
		public int SqlTop
		{
			get { return GetValue<int>("SqlTop"); }
			set { this["SqlTop"] = value; }
		}

		public string SortFieldName
		{
			get { return GetValue<string>("SortFieldName"); }
			set { this["SortFieldName"] = value; }
		}

		public bool SortDesc
		{
			get { return GetValue<bool>("SortDesc"); }
			set { this["SortDesc"] = value; }
		}

		public DrilldownParameter Drilldown
		{
			// Drilldown and NamedParameters pass no factory to GetChild. Filters and PartFields
			// below do supply one, which builds an empty collection.
			get { return GetChild<DrilldownParameter>("Drilldown"); }
			set { SetChild<DrilldownParameter>(value, "Drilldown"); }
		}

		public NamedParameters NamedParameters
		{
			get { return GetChild<NamedParameters>("NamedParameters"); }
			set { SetChild<NamedParameters>(value, "NamedParameters"); }
		}

		public FieldFilters Filters
		{
			// The factory supplies an empty FieldFilters when the child is missing, so filters can
			// be added without creating the collection first.
			get { return GetChild<FieldFilters>("Filters", () => new FieldFilters()); }
			set { SetChild<FieldFilters>(value, "Filters"); }
		}

		public PartFields PartFields
		{
			get { return GetChild<PartFields>("PartFields", () => new PartFields()); }
			set { SetChild<PartFields>(value, "PartFields"); }
		}

		public string ComfortFilter
		{
			get { return GetValue<string>("ComfortFilter"); }
			set { this["ComfortFilter"] = value; }
		}
		#endregion

		#region Methods

		public override string ToString()
		{
			// Prints KeyValue, a member inherited from the base container, rather than any of the
			// properties declared here.
			return string.Format( "ConfigurationData: {0}", KeyValue);
		}
		#endregion
	}
}
