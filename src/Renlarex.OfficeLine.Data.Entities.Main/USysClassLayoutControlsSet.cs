/*
 * Loads and searches sets of layout control records. Every Fetch overload builds or takes a
 * QueryParameterList and ends in the overload that passes it to adapter.Fetch, so a change to how
 * sets are queried belongs there. FindItem searches only items already held in the set, by the
 * same Class and ControlName pair that USysClassLayoutControlsItem uses as its key.
 */
#pragma warning disable 1591

using System;
using System.Security.Permissions;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class USysClassLayoutControlsSet: EntitySet<USysClassLayoutControlsItem>
	{
		public USysClassLayoutControlsSet(): base()
		{
		}

		/// <summary>
		/// Reports the item type, not the set type, matching what
		/// USysClassLayoutControlsItem.EntityType returns.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.USysClassLayoutControlsItem); }
		}	
		
		/// <summary>
		/// Wype³nia zestaw danymi zgodnymi z podanymi parametrami.
		/// </summary>
		public static USysClassLayoutControlsSet Fetch(IEntityAdapter adapter)
		{
			// Passing false leaves UncommittedSnapshot off, and no clause parameters are added.
			return Fetch(adapter, false);
		}

		public static USysClassLayoutControlsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		public static USysClassLayoutControlsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysClassLayoutControlsSet>(parameters);
		}

		public USysClassLayoutControlsItem FindItem(string classValue, string controlName)
		{
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			// These literals must equal ClassValueFieldID and ControlNameFieldID on the item;
			// renaming one side alone breaks the match.
			properties.AddEquals(@"Class", classValue);
			properties.AddEquals(@"ControlName", controlName);
			return FindFirst(properties);
		}
		/// <summary>
		/// Wype³nia zestaw danymi zgodnymi z podanymi parametrami.
		/// </summary>

		public static USysClassLayoutControlsSet Fetch(IEntityAdapter adapter, string classValue, string groupName, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Class and GroupName are not the item key, so this can return several records, e.g.
			// every control in one group.
			parameters.AddClauseParameter("Class", classValue);
			parameters.AddClauseParameter("GroupName", groupName);
			return Fetch(adapter, parameters);
		}
	} // USysClassLayoutControlsSet
} //Namespace

#pragma warning restore 1591
