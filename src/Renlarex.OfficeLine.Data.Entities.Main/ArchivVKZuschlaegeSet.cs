using System;
using System.Data.SqlClient;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// This class represents the Table A_VKZuschlaege
    /// </summary>
    [Serializable]
    public class ArchivVKZuschlaegeSet : EntitySet<ArchivVKZuschlaegeItem> {

        #region Constructors

	/// <summary>
	/// Default constructor.
	/// </summary>
	public ArchivVKZuschlaegeSet()  {}

        #endregion


        /// <summary>
        /// Type of entity so items and sets can dynamically create each other.
        /// </summary>
        public override Type EntityType { get { return typeof(ArchivVKZuschlaegeItem);} }

 
	/// <summary>
	/// Fetch existing <see cref="ArchivVKZuschlaegeSet"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="mandant">mandant.</param>
	static public ArchivVKZuschlaegeSet Fetch(IEntityAdapter adapter, short mandant) {
            // Loads all archived surcharges of the client with a committed read.
            return Fetch(adapter, mandant, false);
        }
	/// <summary>
	/// Fetch existing <see cref="ArchivVKZuschlaegeSet"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="uncommittedSnapshot">whether or not to use uncommitted snapshots (dirty read).</param>
	/// <param name="mandant">mandant.</param>
	static public ArchivVKZuschlaegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList() {UncommittedSnapshot = uncommittedSnapshot};

            // Only the client is filtered; every document and position of that client is loaded.
            parameters.AddClauseParameter(ArchivVKZuschlaegeItem.MandantFieldID, mandant);


            return ArchivVKZuschlaegeSet.Fetch(adapter, parameters);
        }

	/// <summary>
	/// Fetch an existing <see cref="ArchivVKZuschlaegeSet"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="parameters">Parameter predicate list to use when querying.</param>
	static public ArchivVKZuschlaegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<ArchivVKZuschlaegeSet>(parameters);
        }

        /// <summary>
        /// Find an entity in the set.
        /// </summary>
        /// <param name="aenderungsNr">aenderungsNr.</param>
        /// <param name="belID">belID.</param>
        /// <param name="zuschlagID">zuschlagID.</param>
        /// <param name="vorPosID">vorPosID.</param>
        /// <param name="mandant">mandant.</param>
        /// <returns>Entity or null if not found.</returns>
        public ArchivVKZuschlaegeItem FindItem(int aenderungsNr, int belID, int zuschlagID, int vorPosID, short mandant) {
            // Looks only through items already loaded into this set.
            PredicatePropertyCollection pk = new PredicatePropertyCollection();
            pk.AddEquals(ArchivVKZuschlaegeItem.AenderungsNrFieldID, aenderungsNr);
            pk.AddEquals(ArchivVKZuschlaegeItem.BelIDFieldID, belID);
            pk.AddEquals(ArchivVKZuschlaegeItem.ZuschlagIDFieldID, zuschlagID);
            pk.AddEquals(ArchivVKZuschlaegeItem.VorPosIDFieldID, vorPosID);
            pk.AddEquals(ArchivVKZuschlaegeItem.MandantFieldID, mandant);
            // Returns null when no loaded item matches all five key fields.
            return FindFirst(pk);
        }
    }
}
