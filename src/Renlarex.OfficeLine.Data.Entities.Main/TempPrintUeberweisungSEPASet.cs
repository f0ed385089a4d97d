using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// TempPrintUeberweisungSEPASet entitySet.
	/// </summary>
	[Serializable]
	public class TempPrintUeberweisungSEPASet : EntitySet<TempPrintUeberweisungSEPAItem>
	{
		/// <summary>
		/// Initializes a new instance of the TempPrintUeberweisungSEPASet class with default values.
		/// </summary>
		public TempPrintUeberweisungSEPASet() : base()
		{
		}

		/// <summary>
		/// Gets the typed entity for this set.
		/// </summary>
		public override Type EntityType
		{
			// Must name the item type of the set so the adapter builds the right kind of entries.
			get { return typeof(TempPrintUeberweisungSEPAItem); }
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintUeberweisungSEPASet class using the specified entity adapter.
		/// </summary>
		public static TempPrintUeberweisungSEPASet Fetch(IEntityAdapter adapter)
		{
			// Fetches every row with committed data only, because no clause parameters are added.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintUeberweisungSEPASet class using the specified entity adapter.
		/// </summary>
		public static TempPrintUeberweisungSEPASet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// No key clauses are added, so the fetch is not narrowed to any key.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintUeberweisungSEPASet class that matches the specified parameters using the specified entity adapter.
		/// </summary>
		public static TempPrintUeberweisungSEPASet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintUeberweisungSEPASet>(parameters);
		}

		// typed accessors
		/// <summary>
		/// Finds the first TempPrintUeberweisungSEPAItem within the Items collection with the specified fields values.
		/// </summary>
		public TempPrintUeberweisungSEPAItem FindItem(int connID, int iD, int infodruckId, DateTime infodruckDatum)
		{
			// Searches only items already loaded in this set; the data source is not queried
			// again.
			PredicatePropertyCollection predicateProps = new PredicatePropertyCollection();

			predicateProps.AddEquals(TempPrintUeberweisungSEPAItem.ConnIDFieldID, connID);
			predicateProps.AddEquals(TempPrintUeberweisungSEPAItem.IDFieldID, iD);
			predicateProps.AddEquals(TempPrintUeberweisungSEPAItem.InfodruckIdFieldID, infodruckId);
			// The date is compared for equality, so a value differing in its time part will not
			// match.
			predicateProps.AddEquals(TempPrintUeberweisungSEPAItem.InfodruckDatumFieldID, infodruckDatum);

			// FindFirst returns the first match; with a unique key there is at most one.
			return this.FindFirst(predicateProps);
		}
	}
}
