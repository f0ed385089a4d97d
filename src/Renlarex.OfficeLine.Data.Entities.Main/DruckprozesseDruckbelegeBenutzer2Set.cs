/*
 * Loads collections of DruckprozesseDruckbelegeBenutzer2Item records through an IEntityAdapter and
 * finds a loaded record by TAN. The DruckbelegTAN overload is the one
 * DruckprozesseDruckbelege2Item calls to fill its related child set. Callers can also pass their
 * own QueryParameterList.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;

    [Serializable]
    public class DruckprozesseDruckbelegeBenutzer2Set : EntitySet<DruckprozesseDruckbelegeBenutzer2Item>
    {
        public DruckprozesseDruckbelegeBenutzer2Set()
        {
        }

        public override Type EntityType
        {
            get
            {
                return typeof(DruckprozesseDruckbelegeBenutzer2Item);
            }
        }

        public static DruckprozesseDruckbelegeBenutzer2Set Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        /// <summary>
        /// No clause parameter is added, so the query is unfiltered and only uncommittedSnapshot is
        /// set.
        /// </summary>
        public static DruckprozesseDruckbelegeBenutzer2Set Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        public static DruckprozesseDruckbelegeBenutzer2Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<DruckprozesseDruckbelegeBenutzer2Set>(parameters);
        }

        /// <summary>
        /// Searches by TAN among the records this set already holds.
        /// </summary>
        public DruckprozesseDruckbelegeBenutzer2Item FindItem(int tAN)
        {
            return this.FindFirst("TAN", tAN);
        }

        /// <summary>
        /// Adds a DruckbelegTAN clause.
        /// DruckprozesseDruckbelege2Item.GetRelatedDruckprozesseDruckbelegeBenutzer2 calls this
        /// with the parent's TAN and false; for example, a parent with TAN 42 asks for the rows
        /// whose DruckbelegTAN is 42.
        /// </summary>
        public static DruckprozesseDruckbelegeBenutzer2Set Fetch(IEntityAdapter adapter, int druckbelegTAN, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("DruckbelegTAN", druckbelegTAN);
            return Fetch(adapter, parameters);
        }
    }
}
