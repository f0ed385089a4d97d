using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class PpsFfRetourenLgSerienNrSet : EntitySet<PpsFfRetourenLgSerienNrItem>
	{
		
		public PpsFfRetourenLgSerienNrSet() : base() 
		{
		}
		
		public override System.Type EntityType { get { return typeof(PpsFfRetourenLgSerienNrItem); } }
		
		/// <summary>
		/// Loads every serial-number row of one Mandant, with UncommittedSnapshot false.
		/// </summary>
		public static PpsFfRetourenLgSerienNrSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		public static PpsFfRetourenLgSerienNrSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter("Mandant", mandant);
			return PpsFfRetourenLgSerienNrSet.Fetch(adapter, parameters);
		}
		
		public static PpsFfRetourenLgSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfRetourenLgSerienNrSet>(parameters);
		}
		
		/// <summary>
		/// BelId, BelPosId, PlatzId, SerienNr and Mandant must all match. The base FindFirst
		/// supplies the result.
		/// </summary>
		public PpsFfRetourenLgSerienNrItem FindItem(int belId, int belPosId, int platzId, string serienNr, short mandant)
		{
			var propertyList = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			propertyList.AddEquals("BelId", belId);
			propertyList.AddEquals("BelPosId", belPosId);
			propertyList.AddEquals("PlatzId", platzId);
			propertyList.AddEquals("SerienNr", serienNr);
			propertyList.AddEquals("Mandant", mandant);
			return base.FindFirst(propertyList);
		}
		
		/// <summary>
		/// Leaves SerienNr open, so it returns all serial numbers of one storage line.
		/// PpsFfRetourenLagerItem.GetRelatedPpsFfRetourenLgSerienNr calls it with its own four key
		/// values and uncommittedSnapshot false.
		/// </summary>
		public static PpsFfRetourenLgSerienNrSet Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter("BelId", belId);
			parameters.AddClauseParameter("BelPosId", belPosId);
			parameters.AddClauseParameter("PlatzId", platzId);
			parameters.AddClauseParameter("Mandant", mandant);
			return PpsFfRetourenLgSerienNrSet.Fetch(adapter, parameters);
		}
	}
}
