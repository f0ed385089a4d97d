/*
 * Holds a collection of TempAbfMainErfassungZuschlagItem entries and loads them through an
 * adapter. Unlike the Mandant-filtered sets, these Fetch overloads add no clause parameter at all,
 * so the only input they pass on is the snapshot flag. FindItem looks up one entry of this set by
 * the full five-part key through the base FindFirst.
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
	public class TempAbfMainErfassungZuschlagSet : EntitySet<TempAbfMainErfassungZuschlagItem>
	{
		public TempAbfMainErfassungZuschlagSet()
		{
		}

		#region Public methods
		public override Type EntityType => typeof(TempAbfMainErfassungZuschlagItem);
		#endregion

		#region Static methods

		/// <summary>
		/// Shorthand for Fetch with uncommittedSnapshot false.
		/// </summary>
		public static TempAbfMainErfassungZuschlagSet Fetch(IEntityAdapter adapter)
		{
			return TempAbfMainErfassungZuschlagSet.Fetch(adapter, false);
		}

		/// <summary>
		/// The parameter list carries only the snapshot flag and no key or Mandant clause, so this
		/// code applies no row filter of its own.
		/// </summary>
		public static TempAbfMainErfassungZuschlagSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return TempAbfMainErfassungZuschlagSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Callers that need a narrower load can pass their own QueryParameterList here.
		/// </summary>
		public static TempAbfMainErfassungZuschlagSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempAbfMainErfassungZuschlagSet>(parameters);
		}
		#endregion

		#region Public query methods

		/// <summary>
		/// The literals equal the item's FieldID constants and must change with them; all five
		/// equality predicates reach FindFirst together, so a lookup needs the full key.
		/// </summary>
		public TempAbfMainErfassungZuschlagItem FindItem(int connID, short typ, int vorPosID, int zuschlagID, int steuerperiode)
		{
			var parameters = new PredicatePropertyCollection();
			parameters.AddEquals("ConnID", connID);
			parameters.AddEquals("Typ", typ);
			parameters.AddEquals("VorPosID", vorPosID);
			parameters.AddEquals("ZuschlagID", zuschlagID);
			parameters.AddEquals("Steuerperiode", steuerperiode);
			return base.FindFirst(parameters);
		}
		#endregion
	}
}
