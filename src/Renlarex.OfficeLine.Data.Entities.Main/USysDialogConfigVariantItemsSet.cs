/*
 * Loads and searches sets of dialog configuration variant item records. The Mandant-only overloads
 * and the DialogConfigVariantsTAN overload all build a QueryParameterList and end in the overload
 * that hands it to adapter.Fetch. FindItem looks only among loaded items, by the TAN and Mandant
 * key of USysDialogConfigVariantItemsItem.
 */
#pragma warning disable 1591

using System;
using System.Security.Permissions;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class USysDialogConfigVariantItemsSet: EntitySet<USysDialogConfigVariantItemsItem>
	{
		public USysDialogConfigVariantItemsSet(): base()
		{
		}

		public override Type EntityType
		{
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.USysDialogConfigVariantItemsItem); }
		}	
		
		/// <summary>
		/// Wype³nia zestaw danymi zgodnymi z podanymi parametrami.
		/// </summary>
		public static USysDialogConfigVariantItemsSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static USysDialogConfigVariantItemsSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(@"Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		
		public static USysDialogConfigVariantItemsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysDialogConfigVariantItemsSet>(parameters);
		}

		public USysDialogConfigVariantItemsItem FindItem(int tAN, short mandant)
		{
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals(@"TAN", tAN);
			properties.AddEquals(@"Mandant", mandant);
			return FindFirst(properties);
		}
		/// <summary>
		/// Wype³nia zestaw danymi zgodnymi z podanymi parametrami.
		/// </summary>

		public static USysDialogConfigVariantItemsSet Fetch(IEntityAdapter adapter, int dialogConfigVariantsTAN, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the DialogConfigVariantsTAN column rather than the item's own TAN key, so
			// the result may hold many items; e.g. (adapter, 7, 1, false) gives clauses
			// DialogConfigVariantsTAN = 7 and Mandant = 1.
			parameters.AddClauseParameter("DialogConfigVariantsTAN", dialogConfigVariantsTAN);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
	} // USysDialogConfigVariantItemsSet
} //Namespace

#pragma warning restore 1591
