/*
 * Loads VKBelegeVorgaengeItem rows through an IEntityAdapter, either by Mandant or by caller-built
 * parameters, and finds an item already in the set by its three key fields.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	
	#pragma warning disable 1591
	
	
	[Serializable()]
	public class VKBelegeVorgaengeSet : EntitySet<VKBelegeVorgaengeItem>
	{
		public VKBelegeVorgaengeSet() : 
				base()
		{
		}
		
		public override Type EntityType
		{
			get
			{
				return typeof(VKBelegeVorgaengeItem);
			}
		}
		
		/// <summary>
		/// Uses uncommittedSnapshot set to false, and Mandant is the only clause, so BelID and
		/// VorID are not filtered.
		/// </summary>
		public static VKBelegeVorgaengeSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		public static VKBelegeVorgaengeSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(VKBelegeVorgaengeItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static VKBelegeVorgaengeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegeVorgaengeSet>(parameters);
		}
		
		/// <summary>
		/// Matches on all three key fields through FindFirst on this set. No adapter is called, so
		/// only items already in the set are searched.
		/// </summary>
		public VKBelegeVorgaengeItem FindItem(int belID, Int16 mandant, int vorID)
		{
			PredicatePropertyCollection propertyValues = new PredicatePropertyCollection();
			propertyValues.AddEquals(VKBelegeVorgaengeItem.BelIDFieldID, belID);
			propertyValues.AddEquals(VKBelegeVorgaengeItem.MandantFieldID, mandant);
			propertyValues.AddEquals(VKBelegeVorgaengeItem.VorIDFieldID, vorID);
			return this.FindFirst(propertyValues);
		}
	}
}
