#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Implementation of the TempBilanzBereicheSet class.
	/// </summary>
	[Serializable]

	public class TempBilanzBereicheSet : EntitySet<TempBilanzBereicheItem>
	{
		/// <summary>
		/// Default constructor.
		/// </summary>
		public TempBilanzBereicheSet()
			: base()
		{
		}

		#region Public Properties

		/// <summary>
		/// Implementation of base class.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// Tells the base set which item type its rows are built from.
				return typeof(TempBilanzBereicheItem);
			}
		}

		#endregion

		#region Public Static Methodes

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		public static TempBilanzBereicheSet Fetch(IEntityAdapter adapter)
		{
			// Loads every row with a committed read and no filter.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="uncommittedSnapshot">Flag for fetching uncommitted snapshot.</param>
		public static TempBilanzBereicheSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			// No clause parameters are added, so the whole table is returned.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="parameters">A list of query parameters.</param>
		public static TempBilanzBereicheSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter result is cast to the concrete set type this method returns.
			return (TempBilanzBereicheSet)adapter.Fetch<TempBilanzBereicheSet>(parameters);
		}
		#endregion

		#region Public Methodes

		/// <summary>
		/// Searches only the rows already in this set and returns the first with matching ConnID
		/// and KontoVon.
		/// </summary>
		public TempBilanzBereicheItem FindItem(int connID, string kontoVon)
		{
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals("ConnID", connID);
			// The literal field names must stay equal to the constants on TempBilanzBereicheItem.
			properties.AddEquals("KontoVon", kontoVon);
			return this.FindFirst(properties);
		}

		#endregion
	}
}
