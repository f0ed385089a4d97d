using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;

///--------------------------------------------------------------------------------
/// <summary>
/// Datenbanktabelle [USysClassHistory]
/// Haupt-Entity
/// </summary>
///--------------------------------------------------------------------------------
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// In-memory collection of history rows for one Mandant.
    /// </summary>
    [global::System.Serializable()]
    public class USysClassHistorySet : EntitySet<USysClassHistoryItem>
    {
        public USysClassHistorySet() : base()
        {
        }

        public override Type EntityType
        {
            get { return typeof(USysClassHistoryItem); }
        }

        public static USysClassHistorySet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Filters on Mandant alone, so the set holds the history of every user and class for that
        /// value.
        /// </summary>
        public static USysClassHistorySet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // A literal column name is used here; it matches USysClassHistoryItem.MandantFieldID,
            // and the two must stay in step.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static USysClassHistorySet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysClassHistorySet>(parameters);
        }

        /// <summary>
        /// Searches set for item with given values
        /// </summary>
        /// <param name="mandant">value to search for in field [Mandant]</param>
        /// <param name="userName">value to search for in field [UserName]</param>
        /// <param name="classValue">value to search for in field [Class]</param>
        /// <param name="key">value to search for in field [Key]</param>
        public USysClassHistoryItem FindItem(Int16 mandant, string userName, string classValue, string key)
        {
            // Searches only the rows loaded for the Mandant the set was fetched with, so a
            // different mandant value finds nothing.
            PredicatePropertyCollection criteria = new PredicatePropertyCollection();

            criteria.AddEquals(USysClassHistoryItem.MandantFieldID, mandant);
            criteria.AddEquals(USysClassHistoryItem.UserNameFieldID, userName);
            criteria.AddEquals(USysClassHistoryItem.ClassValueFieldID, classValue);
            criteria.AddEquals(USysClassHistoryItem.KeyFieldID, key);
            return this.FindFirst(criteria);
        }
    }
}
