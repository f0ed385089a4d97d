using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

///--------------------------------------------------------------------------------
/// <summary>
/// Datenbanktabelle [USysClassLayoutControlGroups]
/// Haupt-Entity
/// </summary>
///--------------------------------------------------------------------------------
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// In-memory collection of control groups.
    /// </summary>
    [global::System.Serializable()]
    public class USysClassLayoutControlGroupsSet : EntitySet<USysClassLayoutControlGroupsItem>
    {
        public USysClassLayoutControlGroupsSet() : base()
        {
        }

        public override Type EntityType 
        { 
            get { return typeof(USysClassLayoutControlGroupsItem); }
        }

        public static USysClassLayoutControlGroupsSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        /// <summary>
        /// No clause parameters, so this loads the groups of every class.
        /// </summary>
        public static USysClassLayoutControlGroupsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
		}

		public static USysClassLayoutControlGroupsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            return adapter.Fetch<USysClassLayoutControlGroupsSet>(parameters);
		}

        /// <summary>
        /// Searches only the groups already loaded, matching both key columns.
        /// </summary>
        public USysClassLayoutControlGroupsItem  FindItem (string classValue, string groupName)
        {
            PredicatePropertyCollection criteria = new PredicatePropertyCollection();

            criteria.AddEquals(USysClassLayoutControlGroupsItem.ClassValueFieldID, classValue);
            criteria.AddEquals(USysClassLayoutControlGroupsItem.GroupNameFieldID, groupName);
            return FindFirst(criteria);
        }


        /// <summary>
        /// Fetches the set of control groups with the given class and default tab
        /// </summary>
        /// <param name="adapter">Language independent layer for physical database access</param>
        /// <param name="classValue">value to filter field [Class] by</param>
        /// <param name="defaultTab">value to filter field [DefaultTab] by</param>
        /// <param name="uncommittedSnapshot">whether to read an uncommitted snapshot</param>
        /// <returns>The fetched set of data</returns>
        public static USysClassLayoutControlGroupsSet Fetch(
		IEntityAdapter adapter,
		   string classValue,
		   string defaultTab,
            bool uncommittedSnapshot)
		{
                // Filters on Class and DefaultTab, which are not the key, so the set may hold
                // several groups or none.
                QueryParameterList parameters = new QueryParameterList();
                parameters.UncommittedSnapshot = uncommittedSnapshot;
                // The literal column names must match the "Class" and "DefaultTab" constants on
                // USysClassLayoutControlGroupsItem.
                parameters.AddClauseParameter("Class", classValue);
                parameters.AddClauseParameter("DefaultTab", defaultTab);
                return Fetch(adapter, parameters);
		}
    }
}
