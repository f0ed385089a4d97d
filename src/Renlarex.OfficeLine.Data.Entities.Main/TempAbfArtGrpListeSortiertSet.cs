/*
 * Holds a collection of TempAbfArtGrpListeSortiertItem entries and loads them through an adapter.
 * The static Fetch overloads filter by Mandant alone, although an item's key has five parts, and
 * end in the adapter's generic Fetch for the set type. FindItem looks up one entry of this set by
 * all five key values through the base FindFirst.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Temporäre Tabelle für Abfragen
	/// </summary>
	[Serializable()]
	public class TempAbfArtGrpListeSortiertSet : EntitySet<TempAbfArtGrpListeSortiertItem>
	{
		public TempAbfArtGrpListeSortiertSet()
		{
		}

		#region Public methods
		public override Type EntityType => typeof(TempAbfArtGrpListeSortiertItem);
		#endregion

		#region Static methods

		/// <summary>
		/// Loads the entries of one Mandant with uncommittedSnapshot false.
		/// </summary>
		public static TempAbfArtGrpListeSortiertSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return TempAbfArtGrpListeSortiertSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Only Mandant becomes a clause parameter, so the request spans every ConnID and every
		/// article-group combination of that Mandant.
		/// </summary>
		public static TempAbfArtGrpListeSortiertSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(TempAbfArtGrpListeSortiertItem.MandantFieldID, mandant);
			return TempAbfArtGrpListeSortiertSet.Fetch(adapter, parameters);
		}

		public static TempAbfArtGrpListeSortiertSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempAbfArtGrpListeSortiertSet>(parameters);
		}
		#endregion

		#region Public query methods

		/// <summary>
		/// All five key parts are needed for a lookup; the literals equal the item's FieldID
		/// constants and must change together with them, and the five equality predicates reach
		/// FindFirst as one collection.
		/// </summary>
		public TempAbfArtGrpListeSortiertItem FindItem(int connID, string artikelgruppe, string hauptartikelgruppe, short mandant, string vaterartikelgruppe)
		{
			var parameters = new PredicatePropertyCollection();
			parameters.AddEquals("ConnID", connID);
			parameters.AddEquals("Artikelgruppe", artikelgruppe);
			parameters.AddEquals("Hauptartikelgruppe", hauptartikelgruppe);
			parameters.AddEquals("Mandant", mandant);
			parameters.AddEquals("Vaterartikelgruppe", vaterartikelgruppe);
			return base.FindFirst(parameters);
		}
		#endregion
	}
}
