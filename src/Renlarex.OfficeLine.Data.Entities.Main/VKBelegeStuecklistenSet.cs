/*
 * Collects VKBelegeStuecklistenItem rows loaded through an IEntityAdapter, either for one Mandant
 * or for caller-built parameters, and finds an item already in the set by its two key fields.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;
	
	#pragma warning disable 1591
	
	
	[Serializable()]
	public class VKBelegeStuecklistenSet : EntitySet<VKBelegeStuecklistenItem>
	{
		public VKBelegeStuecklistenSet() : 
				base()
		{
		}
		
		public override Type EntityType
		{
			get
			{
				return typeof(VKBelegeStuecklistenItem);
			}
		}
		
		/// <summary>
		/// Loads with uncommittedSnapshot set to false, and Mandant is the only clause added.
		/// </summary>
		public static VKBelegeStuecklistenSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		public static VKBelegeStuecklistenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(VKBelegeStuecklistenItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static VKBelegeStuecklistenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegeStuecklistenSet>(parameters);
		}
		
		/// <summary>
		/// Searches this set through FindFirst with equality on BelPosStID and Mandant. No adapter
		/// is called, so only items already in the set are considered.
		/// </summary>
		public VKBelegeStuecklistenItem FindItem(int belPosStID, Int16 mandant)
		{
			PredicatePropertyCollection propertyValues = new PredicatePropertyCollection();
			propertyValues.AddEquals(VKBelegeStuecklistenItem.BelPosStIDFieldID, belPosStID);
			propertyValues.AddEquals(VKBelegeStuecklistenItem.MandantFieldID, mandant);
			return this.FindFirst(propertyValues);
		}
	}
}
