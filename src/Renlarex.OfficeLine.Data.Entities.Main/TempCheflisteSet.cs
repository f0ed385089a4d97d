/*
 * Holds TempCheflisteItem rows loaded by one adapter call, with a Mandant-filtered Fetch and an ID
 * lookup. The short Fetch overloads build a QueryParameterList with the snapshot flag and a
 * Mandant clause before calling adapter.Fetch for the set type.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.Runtime.CompilerServices;

    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities;

    [Serializable]
    public class TempCheflisteSet : EntitySet<TempCheflisteItem>
    {
        #region Constructors
        public TempCheflisteSet() : base()
        {
        }
        #endregion

        #region Properties
        /// <summary>
        /// Reports the element type, not the set type, the same as TempCheflisteItem.EntityType.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(TempCheflisteItem);
            }
        }
        #endregion

        #region Factory Methods

        public static TempCheflisteSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        public static TempCheflisteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only filter, so a mandant of 1 brings every row with Mandant 1.
			parameters.AddClauseParameter(TempCheflisteItem.MandantFieldID, mandant);

            return Fetch(adapter, parameters);
        }

        public static TempCheflisteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempCheflisteSet>(parameters);
        }
        #endregion

        /// <summary>
        /// Takes no adapter; base FindFirst does the search on the ID key.
        /// </summary>
        public TempCheflisteItem FindItem(int iD)
        {
            return this.FindFirst(TempCheflisteItem.IDFieldID, iD);
        }

    }
}
