using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// TempPrintVESRSet entitySet.
	/// </summary>
	[Serializable]
	public class TempPrintVESRSet : EntitySet<TempPrintVESRItem>
	{
		/// <summary>
		/// Initializes a new instance of the TempPrintVESRSet class with default values.
		/// </summary>
		public TempPrintVESRSet() : base()
		{
		}

		/// <summary>
		/// Gets the typed entity for this set.
		/// </summary>
		public override Type EntityType
		{
			// Must name TempPrintVESRItem so the adapter builds entries of that type for this set.
			get { return typeof(TempPrintVESRItem); }
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintVESRSet class using the specified entity adapter.
		/// </summary>
		public static TempPrintVESRSet Fetch(IEntityAdapter adapter)
		{
			// Fetches every row with committed data only, because no clause parameters are added.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintVESRSet class using the specified entity adapter.
		/// </summary>
		public static TempPrintVESRSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintVESRSet class that matches the specified parameters using the specified entity adapter.
		/// </summary>
		public static TempPrintVESRSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintVESRSet>(parameters);
		}

		// typed accessors
		/// <summary>
		/// Finds the first TempPrintVESRItem within the Items collection with the specified fields values.
		/// </summary>
		public TempPrintVESRItem FindItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Searches only items already loaded in this set; the data source is not queried
			// again.
			PredicatePropertyCollection predicateProps = new PredicatePropertyCollection();

			predicateProps.AddEquals(TempPrintVESRItem.ConnIDFieldID, connID);
			// iD is a short here, matching the Int16 ID field.
			predicateProps.AddEquals(TempPrintVESRItem.IDFieldID, iD);
			predicateProps.AddEquals(TempPrintVESRItem.InfodruckIdFieldID, infodruckId);
			predicateProps.AddEquals(TempPrintVESRItem.InfodruckDatumFieldID, infodruckDatum);

			// Returns the first matching item in the loaded collection.
			return this.FindFirst(predicateProps);
		}
	}
}
