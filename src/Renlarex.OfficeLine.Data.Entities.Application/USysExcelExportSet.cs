/*
 * Loads rows of the Excel export item entity through an entity adapter and looks them up in
 * memory. Every Fetch overload ends in one generic adapter call, and FindItem searches only the
 * rows already loaded, using the report name, report mode and field ID that the item's own Fetch
 * and Delete use as key.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{

	/// <summary>
	/// Represents a collection of USysExcelExportItem.
	/// Defines entity definition for the USysExcelExportItem in the Application database.
	/// </summary>
	[System.Serializable]
	public class USysExcelExportSet : EntitySet<USysExcelExportItem>
	{
		#region Properties

		/// <summary>
		/// Gets the entity type that this entity set represents.
		/// </summary>
		public override System.Type EntityType 
		{
			get { return typeof(USysExcelExportItem); }
		}

		#endregion

		#region Static Methods

		public static USysExcelExportSet Fetch(IEntityAdapter adapter)
		{
			// Defaults to a normal read, without an uncommitted snapshot.
			return Fetch(adapter, false);
		}

		public static USysExcelExportSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // No clause parameters are added here, unlike the item's keyed Fetch.
            return Fetch(adapter, parameters);
        }

        public static USysExcelExportSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysExcelExportSet>(parameters);
		}

		public USysExcelExportItem FindItem(string reportName, short reportMode, short fieldID)
		{
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			// These literal names must stay equal to the item's FieldID constants, or no row will
			// match.
			predicateProperties.AddEquals("ReportName", (object)reportName);
			predicateProperties.AddEquals("ReportMode", (object)reportMode);
			predicateProperties.AddEquals("FieldID", (object)fieldID);
			return base.FindFirst(predicateProperties);
		}

		#endregion
	}
}
