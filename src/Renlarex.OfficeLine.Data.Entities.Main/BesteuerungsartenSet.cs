/*
 * Collection of BesteuerungsartenItem records. The Fetch overloads load it through an
 * IEntityAdapter with no clause parameters, so they request the whole table, and FindItem searches
 * the loaded items by Nummer.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
    public class BesteuerungsartenSet : EntitySet<BesteuerungsartenItem>
    {
        /// <summary>
        /// Default constructor
        /// </summary>
        public BesteuerungsartenSet() : base() {}

        /// <summary>
        /// Retrieves the item entity type
        /// </summary>
        public override Type EntityType { get { return typeof(BesteuerungsartenItem); } }

        public static BesteuerungsartenSet Fetch(IEntityAdapter adapter)
        {
           return BesteuerungsartenSet.Fetch(adapter, false);
        }

        public static BesteuerungsartenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
           // The list holds only the snapshot flag, so no clause limits the fetch.
           QueryParameterList lookupParms = new QueryParameterList();
           lookupParms.UncommittedSnapshot = uncommittedSnapshot;
           return BesteuerungsartenSet.Fetch(adapter, lookupParms);
        }

        public static BesteuerungsartenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BesteuerungsartenSet>(parameters);
        }

        /// <summary>
        /// Helper method to lookup a specific record.
        /// </summary>
        public BesteuerungsartenItem FindItem(short nummer)
        {
            // Searches the loaded items in memory using the FindFirst overload that takes one
            // property name and value. The literal must equal BesteuerungsartenItem.NummerFieldID.
            return base.FindFirst("Nummer", nummer);
        }
    }
}
