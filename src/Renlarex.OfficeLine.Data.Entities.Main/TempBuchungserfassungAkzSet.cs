namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using System.Collections;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;



    /// <summary>
    /// Godoc for TempBuchungserfassungAkzSet.
    /// </summary>
    [Serializable()]
    public class TempBuchungserfassungAkzSet : EntitySet<TempBuchungserfassungAkzItem> {


        #region Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref='TempBuchungserfassungAkzSet'/>.
        /// </summary>
        public TempBuchungserfassungAkzSet() : 
                base() {
        }
        #endregion


        #region Convenience Properties

        /// <summary>
        /// Gets the <see cref="Type" /> of the <see cref="IEntity"/> 
        /// containing instances of this type.
        /// </summary>
        override public Type EntityType {
            get {
                // Must name the item type so that the adapter builds TempBuchungserfassungAkzItem
                // rows for this set.
                return typeof(TempBuchungserfassungAkzItem);
            }
        }
        #endregion

        #region Entity Set Methods

        /// <summary>
        /// Fetches all matching instances in the database.
        /// </summary>
        /// <returns>
        /// A set of instances of <see cref='TempBuchungserfassungAkzItem'/> filled with the data that was 
        /// read from the database. 
        /// </returns>
        public static TempBuchungserfassungAkzSet Fetch(IEntityAdapter adapter) {
            // Parameterless fetch: no clause parameters are added, so it returns every row of the
            // table, not only those of one connection.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Fetches all matching instances in the database.
        /// </summary>
        /// <returns>
        /// A set of instances of <see cref='TempBuchungserfassungAkzItem'/> filled with the data that was 
        /// read from the database. 
        /// </returns>
        /// <param name="uncommittedSnapshot">
        /// Set to <c>true</c> if an uncommitted snapshot of the data should be fetched.
        /// </param>
        public static TempBuchungserfassungAkzSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            // With no clause parameters added, only the snapshot flag reaches the adapter and
            // every row is read.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return TempBuchungserfassungAkzSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// A collection of instances of this class.
        /// </summary>
        /// <returns>
        /// A collection of instances of the <see cref='IEnumerable'/> class.
        /// </returns>
        public static TempBuchungserfassungAkzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // Callers filter by putting clause parameters into the list they pass here.
            return adapter.Fetch<TempBuchungserfassungAkzSet>(parameters);
        }

        /// <summary>
        /// Find a single instance in the collection.
        /// </summary>
        /// <returns>
        /// The found instance when successful; null otherwise.
        /// </returns>
        /// <param name="connID">The key value for ID: ConnID.</param>
        /// <param name="erfassung">The key value for ID: Erfassung.</param>
        /// <param name="akz">The key value for ID: Akz.</param>
        /// <param name="mode">The key value for ID: Mode.</param>
        public TempBuchungserfassungAkzItem FindItem(int connID, short erfassung, string akz, string mode) {
            // Searches only the items already loaded in this set, with no database round trip.
            PredicatePropertyCollection criteria = new PredicatePropertyCollection();
            // Criteria use literal names that must stay equal to the FieldID constants of the
            // item, or the match finds nothing.
            criteria.AddEquals("ConnID", connID);
            criteria.AddEquals("Erfassung", erfassung);
            criteria.AddEquals("Akz", akz);
            criteria.AddEquals("Mode", mode);
            // FindFirst returns the first match, or null when no loaded item carries all four key
            // values.
            return base.FindFirst(criteria);
        }
        #endregion
    }
}
