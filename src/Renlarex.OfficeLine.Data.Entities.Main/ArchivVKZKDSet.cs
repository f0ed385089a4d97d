using System;
using System.Data.SqlClient;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// This class represents the Table A_ZKD
    /// </summary>
    [Serializable]
    public class ArchivVKZKDSet : EntitySet<ArchivVKZKDItem> {

        #region Constructors

	/// <summary>
	/// Default constructor.
	/// </summary>
	public ArchivVKZKDSet()  {}

        #endregion


        /// <summary>
        /// Type of entity so items and sets can dynamically create each other.
        /// </summary>
        public override Type EntityType { get { return typeof(ArchivVKZKDItem);} }

 
	/// <summary>
	/// Fetch existing <see cref="ArchivVKZKDSet"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="mandant">mandant.</param>
	static public ArchivVKZKDSet Fetch(IEntityAdapter adapter, short mandant) {
            // Loads every archived row for the client with a committed read; the set can be large.
            return Fetch(adapter, mandant, false);
        }
	/// <summary>
	/// Fetch existing <see cref="ArchivVKZKDSet"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="uncommittedSnapshot">whether or not to use uncommitted snapshots (dirty read).</param>
	/// <param name="mandant">mandant.</param>
	static public ArchivVKZKDSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList() {UncommittedSnapshot = uncommittedSnapshot};

            // Mandant is the only filter, so all documents and change numbers of that client are
            // returned.
            parameters.AddClauseParameter(ArchivVKZKDItem.MandantFieldID, mandant);


            return ArchivVKZKDSet.Fetch(adapter, parameters);
        }

	/// <summary>
	/// Fetch an existing <see cref="ArchivVKZKDSet"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="parameters">Parameter predicate list to use when querying.</param>
	static public ArchivVKZKDSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<ArchivVKZKDSet>(parameters);
        }

        /// <summary>
        /// Find an entity in the set.
        /// </summary>
        /// <param name="aenderungsNr">aenderungsNr.</param>
        /// <param name="belID">belID.</param>
        /// <param name="mandant">mandant.</param>
        /// <param name="iD">iD.</param>
        /// <returns>Entity or null if not found.</returns>
        public ArchivVKZKDItem FindItem(int aenderungsNr, int belID, short mandant, int iD) {
            // Searches only items already in the set; rows not loaded by the fetch are not found
            // here.
            PredicatePropertyCollection pk = new PredicatePropertyCollection();
            pk.AddEquals(ArchivVKZKDItem.AenderungsNrFieldID, aenderungsNr);
            pk.AddEquals(ArchivVKZKDItem.BelIDFieldID, belID);
            pk.AddEquals(ArchivVKZKDItem.MandantFieldID, mandant);
            pk.AddEquals(ArchivVKZKDItem.IDFieldID, iD);
            // Gives the first item whose four key fields all match, or null when none does.
            return FindFirst(pk);
        }
    }
}
