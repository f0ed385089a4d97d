using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class PpsFfRetourenSet : EntitySet<PpsFfRetourenItem>
	{
		
		public PpsFfRetourenSet() : base() 
		{
		}
		
		public override System.Type EntityType { get { return typeof(PpsFfRetourenItem); } }
		
		public static PpsFfRetourenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		public static PpsFfRetourenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter("Mandant", mandant);
			return PpsFfRetourenSet.Fetch(adapter, parameters);
		}
		
		public static PpsFfRetourenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfRetourenSet>(parameters);
		}
		
		/// <summary>
		/// Searches loaded rows only, and BelId, BelPosId and Mandant must all match. Unlike the
		/// child sets, this set has no loader narrowed by BelId.
		/// </summary>
		public PpsFfRetourenItem FindItem(int belId, int belPosId, short mandant)
		{
			var propertyList = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			propertyList.AddEquals("BelId", belId);
			propertyList.AddEquals("BelPosId", belPosId);
			propertyList.AddEquals("Mandant", mandant);
			return base.FindFirst(propertyList);
		}
	}
}
