/*
 * Holds a collection of TanItem entries and loads them through an adapter. The static Fetch
 * overloads filter by Mandant alone and end in the adapter's generic Fetch for the set type.
 * FindItem locates one entry of this set by Tabelle and Mandant through the base FindFirst.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Transactions zählen, Key wird angegeben
	/// </summary>
	[Serializable()]
	public class TanSet : EntitySet<TanItem>
	{
		public TanSet()
		{
		}

		#region Public methods
		public override Type EntityType => typeof(TanItem);
		#endregion

		#region Static methods

		/// <summary>
		/// Loads the entries of one Mandant with uncommittedSnapshot false.
		/// </summary>
		public static TanSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return TanSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Tabelle is not part of the clause, so this requests the rows of every Tabelle for the
		/// given Mandant.
		/// </summary>
		public static TanSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(TanItem.MandantFieldID, mandant);
			return TanSet.Fetch(adapter, parameters);
		}

		public static TanSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TanSet>(parameters);
		}
		#endregion

		#region Public query methods

		/// <summary>
		/// The literals equal TanItem's FieldID constants and must stay in step with them; both
		/// predicates reach FindFirst together.
		/// </summary>
		public TanItem FindItem(string tabelle, short mandant)
		{
			var parameters = new PredicatePropertyCollection();
			parameters.AddEquals("Tabelle", tabelle);
			parameters.AddEquals("Mandant", mandant);
			return base.FindFirst(parameters);
		}
		#endregion
	}
}
