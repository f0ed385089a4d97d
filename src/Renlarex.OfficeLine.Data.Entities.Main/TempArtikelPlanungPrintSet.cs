#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Implementation of the TempArtikelPlanungPrintSet class.
	/// </summary>
	[Serializable]

	public class TempArtikelPlanungPrintSet : EntitySet<TempArtikelPlanungPrintItem>
	{
		/// <summary>
		/// Default constructor.
		/// </summary>
		public TempArtikelPlanungPrintSet()
			: base()
		{
		}

		#region Public Properties

		/// <summary>
		/// Implementation of base class.
		/// </summary>
		public override Type EntityType
		{
			// Tells the base set which item type its rows are built from.
			get
			{
				return typeof(TempArtikelPlanungPrintItem);
			}
		}

		#endregion

		#region Public Static Methodes

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		public static TempArtikelPlanungPrintSet Fetch(IEntityAdapter adapter)
		{
			// Loads every row of the table with a committed read, with no key filter.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="uncommittedSnapshot">Flag for fetching uncommitted snapshot.</param>
		public static TempArtikelPlanungPrintSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			// No clause parameters are added, so the whole table is returned; use the parameter
			// overload to filter.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="parameters">A list of query parameters.</param>
		public static TempArtikelPlanungPrintSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return (TempArtikelPlanungPrintSet)adapter.Fetch<TempArtikelPlanungPrintSet>(parameters);
		}
		#endregion

		#region Public Methodes

		/// <summary>
		/// Searches only the rows already loaded in this set, without querying the database, and
		/// returns the first row with both key values.
		/// </summary>
		public TempArtikelPlanungPrintItem FindItem(int connID, int posID)
		{
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			// Field names are written as literals here, so they must match the constants on the
			// item class.
			properties.AddEquals("ConnID", connID);
			properties.AddEquals("PosID", posID);
			return this.FindFirst(properties);
		}

		#endregion
	}
}
