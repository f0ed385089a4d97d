/*
 * Loads and searches sets of layout tab records. The narrower Fetch overloads build a
 * QueryParameterList and end in the overload that hands it to adapter.Fetch. FindItem looks only
 * among items already in the set, keyed by Class and PageName as USysClassLayoutTabsItem.Fetch is.
 */
#pragma warning disable 1591

using System;
using System.Security.Permissions;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class USysClassLayoutTabsSet: EntitySet<USysClassLayoutTabsItem>
	{
		public USysClassLayoutTabsSet(): base()
		{
		}

		public override Type EntityType
		{
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.USysClassLayoutTabsItem); }
		}	
		
		/// <summary>
		/// Wype³nia zestaw danymi zgodnymi z podanymi parametrami.
		/// </summary>
		public static USysClassLayoutTabsSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static USysClassLayoutTabsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// The flag is copied onto the parameter list as given; the one-argument overload
			// always passes false.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		public static USysClassLayoutTabsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysClassLayoutTabsSet>(parameters);
		}

		public USysClassLayoutTabsItem FindItem(string classValue, string pageName)
		{
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals(@"Class", classValue);
			// The literal must stay equal to PageNameFieldID on the item.
			properties.AddEquals(@"PageName", pageName);
			return FindFirst(properties);
		}
	} // USysClassLayoutTabsSet
} //Namespace

#pragma warning restore 1591
