/*
 * Loads collections of DruckprozesseDruckbelege2Item records through an IEntityAdapter and finds a
 * loaded record by TAN. The set can be fetched unfiltered, filtered by DruckprozessTAN, or with a
 * QueryParameterList that the caller builds.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;

    [Serializable]
    public class DruckprozesseDruckbelege2Set : EntitySet<DruckprozesseDruckbelege2Item>
    {
        public DruckprozesseDruckbelege2Set()
        {
        }

        public override Type EntityType
        {
            get
            {
                return typeof(DruckprozesseDruckbelege2Item);
            }
        }

        public static DruckprozesseDruckbelege2Set Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        /// <summary>
        /// No clause parameter is added, so the query is unfiltered and only uncommittedSnapshot is
        /// set.
        /// </summary>
        public static DruckprozesseDruckbelege2Set Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        public static DruckprozesseDruckbelege2Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<DruckprozesseDruckbelege2Set>(parameters);
        }

        /// <summary>
        /// Searches by TAN among the records held in this set through the inherited FindFirst.
        /// </summary>
        public DruckprozesseDruckbelege2Item FindItem(int tAN)
        {
            return this.FindFirst("TAN", tAN);
        }

        /// <summary>
        /// Filters on DruckprozessTAN, the same pattern DruckprozesseBelegarten2Set uses. There is
        /// no shorter overload here, so uncommittedSnapshot must be passed explicitly.
        /// </summary>
        public static DruckprozesseDruckbelege2Set Fetch(IEntityAdapter adapter, int druckprozessTAN, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("DruckprozessTAN", druckprozessTAN);
            return Fetch(adapter, parameters);
        }
    }
}
