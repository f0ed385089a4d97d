/*
 * Loads and searches collections of ChefInfoItem. The Mandant overloads default
 * uncommittedSnapshot to false, add one Mandant clause and delegate to the overload that calls the
 * adapter; FindItem picks one loaded item by its four key fields.
 */
using System;
using System.ComponentModel.Design.Serialization;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EntitySet Definitions

	[Serializable]
	public class ChefInfoSet : EntitySet<ChefInfoItem>
	{
		public ChefInfoSet()
		{
		}

		#region Overridden GetType

		public override Type EntityType => typeof(ChefInfoItem);

		#endregion

		#region FetchMethods

		public static ChefInfoSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static ChefInfoSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };

			// Mandant is the only clause, so the set holds every Benutzer, ID and Hierarchie for
			// that Mandant.
			qpl.AddClauseParameter(ChefInfoItem.MandantFieldID, mandant);

			return Fetch(adapter, qpl);
		}

		public static ChefInfoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ChefInfoSet>(parameters);
		}

		#endregion
		#region Item methods

		/// <summary>
		/// Look up an item in the collection according to its primary key(s)
		/// </summary>
		public ChefInfoItem FindItem(string benutzer, int iD, short hierarchie, short mandant)
		{
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();

			// Each of the four keys gets an equality predicate, and FindFirst returns the first
			// item it matches, so callers must supply every key.
			predicateProperties.AddEquals(ChefInfoItem.BenutzerFieldID, benutzer);
			predicateProperties.AddEquals(ChefInfoItem.IDFieldID, iD);
			predicateProperties.AddEquals(ChefInfoItem.HierarchieFieldID, hierarchie);
			predicateProperties.AddEquals(ChefInfoItem.MandantFieldID, mandant);

			return FindFirst(predicateProperties);
		}


		#endregion

	}
	#endregion
}
