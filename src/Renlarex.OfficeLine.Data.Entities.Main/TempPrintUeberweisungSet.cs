using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// TempPrintUeberweisungSet entitySet.
	/// </summary>
	[Serializable]
	public class TempPrintUeberweisungSet : EntitySet<TempPrintUeberweisungItem>
	{
		/// <summary>
		/// Initializes a new instance of the TempPrintUeberweisungSet class with default values.
		/// </summary>
		public TempPrintUeberweisungSet() : base()
		{
		}

		/// <summary>
		/// Gets the typed entity for this set.
		/// </summary>
		public override Type EntityType
		{
			// Must name TempPrintUeberweisungItem so the adapter builds entries of that type for
			// this set.
			get { return typeof(TempPrintUeberweisungItem); }
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintUeberweisungSet class using the specified entity adapter.
		/// </summary>
		public static TempPrintUeberweisungSet Fetch(IEntityAdapter adapter)
		{
			// Fetches every row with committed data only, because no clause parameters are added.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintUeberweisungSet class using the specified entity adapter.
		/// </summary>
		public static TempPrintUeberweisungSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// No key clauses are added, so the fetch is not narrowed to any key.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintUeberweisungSet class that matches the specified parameters using the specified entity adapter.
		/// </summary>
		public static TempPrintUeberweisungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintUeberweisungSet>(parameters);
		}

		// typed accessors
		/// <summary>
		/// Finds the first TempPrintUeberweisungItem within the Items collection with the specified fields values.
		/// </summary>
		public TempPrintUeberweisungItem FindItem(int connID, int iD, int infodruckId, DateTime infodruckDatum)
		{
			// Searches only items already loaded in this set; the data source is not queried
			// again.
			PredicatePropertyCollection predicateProps = new PredicatePropertyCollection();

			predicateProps.AddEquals(TempPrintUeberweisungItem.ConnIDFieldID, connID);
			predicateProps.AddEquals(TempPrintUeberweisungItem.IDFieldID, iD);
			predicateProps.AddEquals(TempPrintUeberweisungItem.InfodruckIdFieldID, infodruckId);
			// The date is compared for equality, so a value differing in its time part will not
			// match.
			predicateProps.AddEquals(TempPrintUeberweisungItem.InfodruckDatumFieldID, infodruckDatum);

			// FindFirst returns the first matching item in the loaded collection.
			return this.FindFirst(predicateProps);
		}
	}
}
