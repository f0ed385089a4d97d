/*
 * Holds TempCheflisteLieferbareAuftraegeItem rows loaded by one adapter call, with a
 * Mandant-filtered Fetch and a lookup by ID. The short Fetch overloads build a QueryParameterList
 * carrying the snapshot flag and a Mandant clause, then all of them end in adapter.Fetch for the
 * set type.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.Runtime.CompilerServices;

    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities;

    [Serializable]
    public class TempCheflisteLieferbareAuftraegeSet : EntitySet<TempCheflisteLieferbareAuftraegeItem>
    {
        #region Constructors
        public TempCheflisteLieferbareAuftraegeSet() : base()
        {
        }
        #endregion

        #region Properties
        /// <summary>
        /// Reports the element type, not the set type, matching the item's own EntityType.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(TempCheflisteLieferbareAuftraegeItem);
            }
        }
        #endregion

        #region Factory Methods

        public static TempCheflisteLieferbareAuftraegeSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        public static TempCheflisteLieferbareAuftraegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only clause, so a mandant of 1 brings every row with Mandant 1.
			parameters.AddClauseParameter(TempCheflisteLieferbareAuftraegeItem.MandantFieldID, mandant);

            return Fetch(adapter, parameters);
        }

        public static TempCheflisteLieferbareAuftraegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempCheflisteLieferbareAuftraegeSet>(parameters);
        }
        #endregion

        /// <summary>
        /// Takes no adapter; the search is handed to the base FindFirst with the item's ID key.
        /// </summary>
        public TempCheflisteLieferbareAuftraegeItem FindItem(int iD)
        {
            return this.FindFirst(TempCheflisteLieferbareAuftraegeItem.IDFieldID, iD);
        }

    }
}
