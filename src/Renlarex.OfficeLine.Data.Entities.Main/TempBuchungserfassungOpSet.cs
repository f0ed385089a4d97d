namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using System.Collections;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;



    /// <summary>
    /// Godoc for TempBuchungserfassungOpSet.
    /// </summary>
    [Serializable()]
    public class TempBuchungserfassungOpSet : EntitySet<TempBuchungserfassungOpItem> {


        #region Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref='TempBuchungserfassungOpSet'/>.
        /// </summary>
        public TempBuchungserfassungOpSet() : 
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
                // Tells the adapter to materialise TempBuchungserfassungOpItem rows for this set.
                return typeof(TempBuchungserfassungOpItem);
            }
        }
        #endregion

        #region Entity Set Methods

        /// <summary>
        /// Fetches all matching instances in the database.
        /// </summary>
        /// <returns>
        /// A set of instances of <see cref='TempBuchungserfassungOpItem'/> filled with the data that was 
        /// read from the database. 
        /// </returns>
        public static TempBuchungserfassungOpSet Fetch(IEntityAdapter adapter) {
            // No filter is applied, so this reads the open items of every connection and entry.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Fetches all matching instances in the database.
        /// </summary>
        /// <returns>
        /// A set of instances of <see cref='TempBuchungserfassungOpItem'/> filled with the data that was 
        /// read from the database. 
        /// </returns>
        /// <param name="uncommittedSnapshot">
        /// Set to <c>true</c> if an uncommitted snapshot of the data should be fetched.
        /// </param>
        public static TempBuchungserfassungOpSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            // Only the snapshot flag is set, so no row is excluded.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return TempBuchungserfassungOpSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// A collection of instances of this class.
        /// </summary>
        /// <returns>
        /// A collection of instances of the <see cref='IEnumerable'/> class.
        /// </returns>
        public static TempBuchungserfassungOpSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // Supply ConnID and Erfassung clause parameters here to limit the result to one entry.
            return adapter.Fetch<TempBuchungserfassungOpSet>(parameters);
        }

        /// <summary>
        /// Find a single instance in the collection.
        /// </summary>
        /// <returns>
        /// The found instance when successful; null otherwise.
        /// </returns>
        /// <param name="connID">The key value for ID: ConnID.</param>
        /// <param name="erfassung">The key value for ID: Erfassung.</param>
        /// <param name="opNr">The key value for ID: OpNr.</param>
        public TempBuchungserfassungOpItem FindItem(int connID, short erfassung, string opNr) {
            // Searches only the items already loaded, without querying the database.
            PredicatePropertyCollection criteria = new PredicatePropertyCollection();
            // Literal names must stay equal to the item's FieldID constants, or nothing matches.
            criteria.AddEquals("ConnID", connID);
            criteria.AddEquals("Erfassung", erfassung);
            criteria.AddEquals("OpNr", opNr);
            // Returns the first loaded item matching all three key parts, or null.
            return base.FindFirst(criteria);
        }
        #endregion
    }
}
