using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class PpsFfRetourenLgChargenSet : EntitySet<PpsFfRetourenLgChargenItem>
	{
		
		public PpsFfRetourenLgChargenSet() : base() 
		{
		}
		
		public override System.Type EntityType { get { return typeof(PpsFfRetourenLgChargenItem); } }
		
		/// <summary>
		/// Loads every Charge row of one Mandant, with UncommittedSnapshot false.
		/// </summary>
		public static PpsFfRetourenLgChargenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		public static PpsFfRetourenLgChargenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter("Mandant", mandant);
			return PpsFfRetourenLgChargenSet.Fetch(adapter, parameters);
		}
		
		public static PpsFfRetourenLgChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfRetourenLgChargenSet>(parameters);
		}
		
		/// <summary>
		/// All five values must match, Charge included. The base FindFirst supplies the result.
		/// </summary>
		public PpsFfRetourenLgChargenItem FindItem(int belId, int belPosId, int platzId, string charge, short mandant)
		{
			var propertyList = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			propertyList.AddEquals("BelId", belId);
			propertyList.AddEquals("BelPosId", belPosId);
			propertyList.AddEquals("PlatzId", platzId);
			propertyList.AddEquals("Charge", charge);
			propertyList.AddEquals("Mandant", mandant);
			return base.FindFirst(propertyList);
		}
		
		/// <summary>
		/// Leaves Charge open, so it returns all Charge rows of one storage line.
		/// PpsFfRetourenLagerItem.GetRelatedPpsFfRetourenLgChargen calls it with its own four key
		/// values and uncommittedSnapshot false.
		/// </summary>
		public static PpsFfRetourenLgChargenSet Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter("BelId", belId);
			parameters.AddClauseParameter("BelPosId", belPosId);
			parameters.AddClauseParameter("PlatzId", platzId);
			parameters.AddClauseParameter("Mandant", mandant);
			return PpsFfRetourenLgChargenSet.Fetch(adapter, parameters);
		}
	}
}
