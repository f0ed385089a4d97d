/*
 * A collection of TempArtikelPlanungPeriodenItem records. It is loaded through an IEntityAdapter
 * with a filter on Mandant alone. Single records are then looked up within the set by the full
 * four-field key.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class TempArtikelPlanungPeriodenSet : EntitySet<TempArtikelPlanungPeriodenItem>
	{
		#region constructors
		
		public TempArtikelPlanungPeriodenSet(): base() { }
		#endregion
		#region operations
		public override Type EntityType
		{
			get
			{
				return typeof(Renlarex.OfficeLine.Data.Entities.Main.TempArtikelPlanungPeriodenItem);
			}
		}
		#endregion
		#region specific operations
		
		public static TempArtikelPlanungPeriodenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return TempArtikelPlanungPeriodenSet.Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Only Mandant becomes a clause parameter, so the query is not narrowed by ConnID, PlanID
		/// or Datum. The two-argument overload passes false for uncommittedSnapshot.
		/// </summary>
		public static TempArtikelPlanungPeriodenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(TempArtikelPlanungPeriodenItem.MandantFieldID, mandant);
			return TempArtikelPlanungPeriodenSet.Fetch(adapter, queryParameters);
		}
		
		public static TempArtikelPlanungPeriodenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempArtikelPlanungPeriodenSet>(parameters);
		}
		
		/// <summary>
		/// Matches on all four key fields with equality predicates and returns FindFirst's result.
		/// Because Fetch filters on Mandant alone, this is how one record is picked out of a loaded
		/// set.
		/// </summary>
		public TempArtikelPlanungPeriodenItem FindItem(int connID, int planID, DateTime datum, short mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection properties = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			properties.AddEquals(TempArtikelPlanungPeriodenItem.ConnIDFieldID, connID);
			properties.AddEquals(TempArtikelPlanungPeriodenItem.PlanIDFieldID, planID);
			properties.AddEquals(TempArtikelPlanungPeriodenItem.DatumFieldID, datum);
			properties.AddEquals(TempArtikelPlanungPeriodenItem.MandantFieldID, mandant);
			return this.FindFirst(properties);
		}
		#endregion
	}
}
