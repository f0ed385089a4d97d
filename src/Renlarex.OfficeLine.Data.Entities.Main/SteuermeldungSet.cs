/*
 * Holds a collection of SteuermeldungItem entities for one mandant. The mandant Fetch overloads
 * set the snapshot flag (false by default), build a QueryParameterList with a single Mandant
 * clause and pass it to the adapter. Periode and Kennziffer are not restricted by that query.
 * FindItem then picks one loaded item by its full three-part key.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;
	#region SteuermeldungSet
	[Serializable()]
	public class SteuermeldungSet:EntitySet<SteuermeldungItem>
	{
		#region SteuermeldungSet()
		public SteuermeldungSet() : 
				base()
		{
		}
		#endregion
		#region EntityType
		public override Type EntityType
		{
			get
			{
				return typeof(SteuermeldungItem);
			}
		}
		#endregion
		#region Fetch
		public static SteuermeldungSet Fetch(IEntityAdapter adapter, short mandant) 
		{
			return Fetch(adapter, mandant, false);		
		}
		public static SteuermeldungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) 
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal key "Mandant" equals SteuermeldungItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);		
		}
		public static SteuermeldungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<SteuermeldungSet>(parameters);		
		}
		#endregion
		#region FindByID

		/// <summary>
		/// Searches the current collection for the first item which matches 
		/// the supplied parameters and returns a reference to it.
		/// </summary>
		public SteuermeldungItem FindItem(int periode, string kennziffer, short mandant)
		{
			// Three equality predicates go into one collection, so FindFirst needs Periode,
			// Kennziffer and Mandant all to match.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("Periode", periode);
			predicates.AddEquals("Kennziffer", kennziffer);
			predicates.AddEquals("Mandant", mandant);
			return FindFirst(predicates);
		}
		#endregion
	}
	#endregion
}
