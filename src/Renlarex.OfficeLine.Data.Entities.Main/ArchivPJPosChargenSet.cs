/*
 * A typed collection of archived position lot rows. Its static fetches narrow rows by client and
 * its instance lookup matches on the full eight-column key. The two-argument Fetch passes false
 * for the snapshot flag, and the three-argument Fetch builds a single Mandant clause. Both end in
 * the adapter's generic Fetch, so the filtering happens in the query. FindItem instead searches
 * items already loaded into the set.
 */
using System;


namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// Represents an collection of ArchivPJPosChargenItem.
    /// </summary>
    #region Entity Class
    [Serializable()]
    public class ArchivPJPosChargenSet : EntitySet<ArchivPJPosChargenItem> {
        #region Constructors
        public ArchivPJPosChargenSet()
            : base() {}
        #endregion

        #region Properties
        public override Type EntityType {
            get {
                return typeof(ArchivPJPosChargenItem);
            }
        }
        #endregion

        #region Methods
        #region Fetch
        /// <summary>
        /// Fetches the ARCHIV_PJ_POS_Charge (Lot) set for the specified client.
        /// </summary>
        public static ArchivPJPosChargenSet  Fetch(IEntityAdapter adapter, short mandant) {
            // Defaults to a committed read by passing false for uncommittedSnapshot.
            return ArchivPJPosChargenSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetches the ARCHIV_PJ_POS_Charge (Lot) set for the specified client.
        /// </summary>
        public static ArchivPJPosChargenSet  Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // The literal "Mandant" equals ArchivPJPosChargenItem.MandantFieldID, so a column
            // rename must change both places together.
            parameters.AddClauseParameter("Mandant", mandant);

            return ArchivPJPosChargenSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an ARCHIV_PJ_POS_Charge (Lot) set based upon the specified QueryParameters.<br/>
        /// Returns null if the specified item could not be found.
        /// </summary>
        public static new ArchivPJPosChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<ArchivPJPosChargenSet>(parameters);
        }
        #endregion
        
        /// <summary>
        /// Searches only the items already held in this set and makes no adapter call. All eight
        /// values must match, so a row missing from the loaded set, for example one under another
        /// Mandant, is not found here.
        /// </summary>
        public ArchivPJPosChargenItem FindItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID) {
            Renlarex.Core.ComponentModel.PredicatePropertyCollection predicateProperties = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
            predicateProperties.AddEquals("AenderungsNr", aenderungsNr);
            predicateProperties.AddEquals("BelPosID", belPosID);
            predicateProperties.AddEquals("BelPosStID", belPosStID);
            predicateProperties.AddEquals("PlatzID", platzID);
            predicateProperties.AddEquals("Charge", charge);
            predicateProperties.AddEquals("Erfassungstyp", erfassungstyp);
            predicateProperties.AddEquals("Mandant", mandant);
            predicateProperties.AddEquals("BestandsID", bestandsID);
            return this.FindFirst(predicateProperties);
        }
        #endregion
    }
    #endregion
}
