/*
 * Loads and searches collections of BuchungstransferStapelItem. The Mandant overloads default
 * uncommittedSnapshot to false and build a single Mandant clause, then delegate to the
 * parameter-list overload that calls the adapter; FindItem picks one loaded item by Stapel and
 * Mandant.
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
	public class BuchungstransferStapelSet : EntitySet<BuchungstransferStapelItem>
	{
		public BuchungstransferStapelSet()
		{
		}

		#region Overridden GetType

		public override Type EntityType => typeof(BuchungstransferStapelItem);

		#endregion

		#region FetchMethods

		public static BuchungstransferStapelSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static BuchungstransferStapelSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };

			// With only Mandant as a clause, every Stapel of that Mandant is returned.
			qpl.AddClauseParameter(BuchungstransferStapelItem.MandantFieldID, mandant);

			return Fetch(adapter, qpl);
		}

		public static BuchungstransferStapelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungstransferStapelSet>(parameters);
		}

		#endregion
		#region Item methods

		/// <summary>
		/// Look up an item in the collection according to its primary key(s)
		/// </summary>
		public BuchungstransferStapelItem FindItem(int stapel, short mandant)
		{
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();

			// Stapel and Mandant together form the key, so both get equality predicates; FindFirst
			// returns the first match.
			predicateProperties.AddEquals(BuchungstransferStapelItem.StapelFieldID, stapel);
			predicateProperties.AddEquals(BuchungstransferStapelItem.MandantFieldID, mandant);

			return FindFirst(predicateProperties);
		}


		#endregion

	}
	#endregion
}
