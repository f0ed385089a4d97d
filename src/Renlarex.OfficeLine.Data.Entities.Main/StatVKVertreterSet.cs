/*
 * Loads and searches a collection of StatVKVertreterItem entities for one mandant. The Fetch
 * overloads narrow step by step: the mandant-only overload sets uncommittedSnapshot to false, the
 * next builds a QueryParameterList with a Mandant clause, and the last hands that list to the
 * adapter. FindItem then looks up one item in the already loaded collection and does not query the
 * adapter again.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;
	#region StatVKVertreterSet
	[Serializable()]
	public class StatVKVertreterSet:EntitySet<StatVKVertreterItem>
	{
		#region StatVKVertreterSet()
		public StatVKVertreterSet() : 
				base()
		{
		}
		#endregion
		#region EntityType
		public override Type EntityType
		{
			get
			{
				return typeof(StatVKVertreterItem);
			}
		}
		#endregion
		#region Fetch
		public static StatVKVertreterSet Fetch(IEntityAdapter adapter, short mandant) 
		{
			return Fetch(adapter, mandant, false);		
		}
		public static StatVKVertreterSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) 
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);		
		}
		public static StatVKVertreterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<StatVKVertreterSet>(parameters);		
		}
		#endregion
		#region FindItem

		/// <summary>
		/// Searches the current collection for the first item which matches 
		/// the supplied parameters and returns a reference to it.
		/// </summary>
		public StatVKVertreterItem FindItem(string vertreter, int periode, short mandant)
		{
			// All three predicates go into one collection, so FindFirst matches only an item whose
			// Vertreter, Periode and Mandant all equal the arguments.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("Vertreter", vertreter);
			predicates.AddEquals("Periode", periode);
			predicates.AddEquals("Mandant", mandant);
			return FindFirst(predicates);
		}
		#endregion
	}
	#endregion
}
