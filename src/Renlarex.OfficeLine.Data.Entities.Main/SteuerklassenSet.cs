/*
 * Holds a collection of SteuerklassenItem entities. Unlike the mandant-filtered sets, its Fetch
 * overloads add no clause parameter at all, only the snapshot flag (false by default), before
 * passing the list to the adapter. FindItem searches the loaded items by the two key fields.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;
	#region SteuerklassenSet
	[Serializable()]
	public class SteuerklassenSet:EntitySet<SteuerklassenItem>
	{
		#region SteuerklassenSet()
		public SteuerklassenSet() : 
				base()
		{
		}
		#endregion
		#region EntityType
		public override Type EntityType
		{
			get
			{
				return typeof(SteuerklassenItem);
			}
		}
		#endregion
		#region Fetch
		public static SteuerklassenSet Fetch(IEntityAdapter adapter) 
		{
			return Fetch(adapter, false);		
		}
		public static SteuerklassenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) 
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);		
		}
		public static SteuerklassenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<SteuerklassenSet>(parameters);		
		}
		#endregion
		#region FindByID

		/// <summary>
		/// Searches the current collection for the first item which matches 
		/// the supplied parameters and returns a reference to it.
		/// </summary>
		public SteuerklassenItem FindItem(short steuerklasse, string land)
		{
			// Both equality predicates go into one collection, so FindFirst matches only an item
			// whose Steuerklasse and Land both equal the arguments.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("Steuerklasse", steuerklasse);
			predicates.AddEquals("Land", land);
			return FindFirst(predicates);
		}
		#endregion
	}
	#endregion
}
