using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class PpsFfRetourenLagerSet : EntitySet<PpsFfRetourenLagerItem>
	{
		
		public PpsFfRetourenLagerSet() : base() 
		{
		}
		
		public override System.Type EntityType { get { return typeof(PpsFfRetourenLagerItem); } }
		
		/// <summary>
		/// Loads all storage lines of one Mandant, with UncommittedSnapshot false.
		/// </summary>
		public static PpsFfRetourenLagerSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		public static PpsFfRetourenLagerSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter("Mandant", mandant);
			return PpsFfRetourenLagerSet.Fetch(adapter, parameters);
		}
		
		public static PpsFfRetourenLagerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfRetourenLagerSet>(parameters);
		}
		
		/// <summary>
		/// All four key parts must match. The base FindFirst decides what is returned when none
		/// does.
		/// </summary>
		public PpsFfRetourenLagerItem FindItem(int belId, int belPosId, int platzId, short mandant)
		{
			var propertyList = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			propertyList.AddEquals("BelId", belId);
			propertyList.AddEquals("BelPosId", belPosId);
			propertyList.AddEquals("PlatzId", platzId);
			propertyList.AddEquals("Mandant", mandant);
			return base.FindFirst(propertyList);
		}
		
		/// <summary>
		/// Leaves PlatzId open, so it returns every storage line of one position.
		/// PpsFfRetourenItem.GetRelatedPpsFfRetourenLager calls it with uncommittedSnapshot false.
		/// </summary>
		public static PpsFfRetourenLagerSet Fetch(IEntityAdapter adapter, int belId, int belPosId, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter("BelId", belId);
			parameters.AddClauseParameter("BelPosId", belPosId);
			parameters.AddClauseParameter("Mandant", mandant);
			return PpsFfRetourenLagerSet.Fetch(adapter, parameters);
		}
	}
}
