/*
 * Loads and searches collections of CheflisteVorlagenItem. The Mandant overloads default
 * uncommittedSnapshot to false, add one Mandant clause and delegate to the overload that calls the
 * adapter; FindItem selects one loaded item by its four key fields.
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
	public class CheflisteVorlagenSet : EntitySet<CheflisteVorlagenItem>
	{
		public CheflisteVorlagenSet()
		{
		}

		#region Overridden GetType

		public override Type EntityType => typeof(CheflisteVorlagenItem);

		#endregion

		#region FetchMethods

		public static CheflisteVorlagenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static CheflisteVorlagenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };

			// Only Mandant filters the query, so every Vorlagenname, Reihenfolge and Typ of that
			// Mandant is loaded.
			qpl.AddClauseParameter(CheflisteVorlagenItem.MandantFieldID, mandant);

			return Fetch(adapter, qpl);
		}

		public static CheflisteVorlagenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Any other filter, such as a single Vorlagenname, must be built into a
			// QueryParameterList and passed here.
			return adapter.Fetch<CheflisteVorlagenSet>(parameters);
		}

		#endregion
		#region Item methods

		/// <summary>
		/// Look up an item in the collection according to its primary key(s)
		/// </summary>
		public CheflisteVorlagenItem FindItem(string vorlagenname, short mandant, int reihenfolge, short typ)
		{
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();

			// Each key gets an equality predicate, in the same order as the item's key
			// constructor, and FindFirst returns the first item matched.
			predicateProperties.AddEquals(CheflisteVorlagenItem.VorlagennameFieldID, vorlagenname);
			predicateProperties.AddEquals(CheflisteVorlagenItem.MandantFieldID, mandant);
			predicateProperties.AddEquals(CheflisteVorlagenItem.ReihenfolgeFieldID, reihenfolge);
			predicateProperties.AddEquals(CheflisteVorlagenItem.TypFieldID, typ);

			return FindFirst(predicateProperties);
		}


		#endregion

	}
	#endregion
}
