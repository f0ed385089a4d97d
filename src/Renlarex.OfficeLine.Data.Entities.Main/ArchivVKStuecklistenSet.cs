using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Stellt eine getypte Liste von ArchivVKStuecklistenItem-Datenelementen dar.
    /// </summary>
    [Serializable]
    public class ArchivVKStuecklistenSet : EntitySet<ArchivVKStuecklistenItem>
    {
        #region Constructors

        /// <summary>
        /// Initialisiert eine neue Instanz der <see cref="ArchivVKStuecklistenSet"/>-Klasse.
        /// </summary>
        public ArchivVKStuecklistenSet()
        {
        }

        #endregion

        #region Properties

        /// <summary>
        /// Ruft den Typ der Entität ab.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                // Matches the item's EntityType, so the set and its elements report the same
                // entity type.
                return typeof(ArchivVKStuecklistenItem);
            }
        }


        #endregion

        #region Static methods

        /// <summary>
        /// Ruft vorhandene Datenelemente ab.
        /// </summary>
        /// <param name="adapter">Der Adapter, von dem die Daten abgerufen werden.</param>
        /// <param name="mandant">Der Mandant, für den die Daten selektiert werden. Erforderlich.</param>
        /// <returns>Ein ArchivVKStuecklistenItem-Listenelement.</returns>
        public static ArchivVKStuecklistenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Passes false for uncommittedSnapshot, so the default fetch for the set does not ask
            // for uncommitted snapshot reads.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Ruft vorhandene Datenelemente ab.
        /// </summary>
        /// <param name="adapter">Der Adapter, von dem die Daten abgerufen werden.</param>
        /// <param name="mandant">Der Mandant, für den die Daten selektiert werden. Erforderlich.</param>
        /// <param name="uncommittedSnapshot">true, um Snapshotsperren für nicht committete Daten auszugeben, in denen Zeilen aktualisiert werden, die noch nicht committet wurden. Andernfalls false.</param>
        /// <returns>Ein ArchivVKStuecklistenItem-Listenelement.</returns>
        public static ArchivVKStuecklistenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Filters only by Mandant, so the set returns every archived line of that client
            // across all change numbers.
            parameters.AddClauseParameter(ArchivVKStuecklistenItem.MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Ruft vorhandene Datenelemente ab.
        /// </summary>
        /// <param name="adapter">Der Adapter, von dem die Daten abgerufen werden.</param>
        /// <param name="parameters">Die Suchparameter.</param>
        /// <returns>Ein ArchivVKStuecklistenItem-Listenelement.</returns>
        public static ArchivVKStuecklistenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Returns whatever the adapter builds from these parameters. Any sorting of the rows
            // is left to the adapter.
            return adapter.Fetch<ArchivVKStuecklistenSet>(parameters);
        }

        /// <summary>
        /// Ruft das ArchivVKStuecklistenItem mit dem angegebenen Primärschlüssel ab.
        /// </summary>
        /// <param name="aenderungsNr">Die Änderungs Nr..</param>
        /// <param name="belPosStID">Die BelPosSt ID..</param>
        /// <param name="mandant">Der Mandant..</param>
        /// <returns>ArchivVKStuecklistenItem-Instanz.</returns>
        public ArchivVKStuecklistenItem FindItem(int aenderungsNr, int belPosStID, short mandant)
        {
            // Prüfen, ob der angegebene Primärschlüssel verwendet wurde
            PredicatePropertyCollection criteria = new PredicatePropertyCollection();
            // Searches only the items already loaded into this set, and does not query the
            // database. Rows that were not fetched into the set cannot be found.
            criteria.AddEquals(ArchivVKStuecklistenItem.AenderungsNrFieldID, aenderungsNr);
            criteria.AddEquals(ArchivVKStuecklistenItem.BelPosStIDFieldID, belPosStID);
            criteria.AddEquals(ArchivVKStuecklistenItem.MandantFieldID, mandant);
            // If several loaded items share the key, only the first match is returned. What is
            // returned when nothing matches depends on FindFirst.
            return this.FindFirst(criteria);
        }

        #endregion
    }
}
