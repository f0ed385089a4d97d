/*
 * Wraps a collection of USysClassFieldsTabsItem rows. The static Fetch overloads add defaults and
 * a parameter list, then hand the load to the adapter. FindItem checks the items already in the
 * set against the two key columns, Class and the Int32 ID.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

///--------------------------------------------------------------------------------
/// <summary>
/// Datenbanktabelle [USysClassFieldsTabs]
/// Haupt-Entity
/// </summary>
///--------------------------------------------------------------------------------
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[global::System.Serializable()]
	public class USysClassFieldsTabsSet : EntitySet<USysClassFieldsTabsItem>
	{
		public USysClassFieldsTabsSet() : base()
		{
		}

		public override Type EntityType 
		{ 
			get { return typeof(USysClassFieldsTabsItem); }
		}

		public static USysClassFieldsTabsSet Fetch(IEntityAdapter adapter)
		{
			// Sets uncommittedSnapshot to false when the caller gives none.
			return Fetch(adapter, false);
		}

        public static USysClassFieldsTabsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            // No clause parameter is added, only the snapshot flag, so this query has no condition
            // on Class or ID.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
		}

		public static USysClassFieldsTabsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every overload ends here, and the adapter builds the set from the parameter list.
			return adapter.Fetch<USysClassFieldsTabsSet>(parameters);
		}

		/// <summary>
		/// Searches set for item with given values
		/// </summary>
		/// <param name="classValue">value to search for in field [Class]</param>
		/// <param name="iD">value to search for in field [ID]</param>
		public USysClassFieldsTabsItem  FindItem(string classValue, Int32 iD)
		{
			PredicatePropertyCollection criteria = new PredicatePropertyCollection();

			// The criteria hold one equality test per key column and use the item's field
			// constants, so they match the item's own mapping.
			criteria.AddEquals(USysClassFieldsTabsItem.ClassValueFieldID, classValue);
			criteria.AddEquals(USysClassFieldsTabsItem.IDFieldID, iD);
			return this.FindFirst(criteria);
		}
	}
}
