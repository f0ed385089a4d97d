/*
 * Loads and searches a typed collection of Druckprozesse2Item records. Callers fetch the set
 * through an IEntityAdapter, either filtered by Mandant or with their own QueryParameterList, and
 * can then pick one loaded record by TAN with FindItem.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;

    [Serializable]
    public class Druckprozesse2Set : EntitySet<Druckprozesse2Item>
    {

        public Druckprozesse2Set()
        {
        }

        /// <summary>
        /// Reports the element type Druckprozesse2Item rather than the set's own type.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(Druckprozesse2Item);
            }
        }

        public static Druckprozesse2Set Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// The Mandant value becomes the only clause parameter, and uncommittedSnapshot is passed
        /// through unchanged to the parameter list.
        /// </summary>
        public static Druckprozesse2Set Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static Druckprozesse2Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<Druckprozesse2Set>(parameters);
        }

        /// <summary>
        /// Looks up the TAN field among the records held in this set through the inherited
        /// FindFirst.
        /// </summary>
        public Druckprozesse2Item FindItem(int tAN)
        {
            return this.FindFirst("TAN", tAN);
        }
    }
}
