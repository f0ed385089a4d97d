/*
 * Loads collections of DruckprozesseBelegarten2Item records through an IEntityAdapter and finds a
 * loaded record by TAN. The set can be fetched unfiltered, filtered by DruckprozessTAN, or with a
 * QueryParameterList that the caller builds.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;

    [Serializable]
    public class DruckprozesseBelegarten2Set : EntitySet<DruckprozesseBelegarten2Item>
    {
        public DruckprozesseBelegarten2Set()
        {
        }

        /// <summary>
        /// Returns the element type, not the set type, in the same way as the other sets.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(DruckprozesseBelegarten2Item);
            }
        }

        public static DruckprozesseBelegarten2Set Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        /// <summary>
        /// No clause parameter is added, so the query itself is unfiltered and only
        /// uncommittedSnapshot is set.
        /// </summary>
        public static DruckprozesseBelegarten2Set Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        public static DruckprozesseBelegarten2Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<DruckprozesseBelegarten2Set>(parameters);
        }

        /// <summary>
        /// Loads the entries for one DruckprozessTAN. Unlike the unfiltered overloads, this one has
        /// no shorter form that defaults uncommittedSnapshot, so the caller must pass it.
        /// </summary>
        public static DruckprozesseBelegarten2Set Fetch(IEntityAdapter adapter, int druckprozessTAN, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("DruckprozessTAN", druckprozessTAN);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Matches on TAN only among the records this set already holds.
        /// </summary>
        public DruckprozesseBelegarten2Item FindItem(int tAN)
        {
            return this.FindFirst("TAN", tAN);
        }
    }
}
