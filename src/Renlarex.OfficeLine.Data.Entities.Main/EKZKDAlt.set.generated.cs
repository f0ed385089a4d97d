namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel.Design;
	using System.Drawing.Design;
    using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Resources;
    using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents a collection of <see cref="ArchivEKZKDItem" /> instances.
	/// </summary>
	[Serializable]
	public class ArchivEKZKDSet : EntitySet<ArchivEKZKDItem>
	{
        /// <summary>
        /// Provides the type of the entity item class.
        /// </summary>
        /// <returns>The ArchivEKZKDItem type reference.</returns>
		public override Type EntityType
		{
			// Tells the generic adapter which item type the set holds.
			get { return typeof(ArchivEKZKDItem); }
		}	
	
		/// <summary>
		/// Creates a new instance of the <see cref="ArchivEKZKDSet" /> class.
		/// </summary>
		public ArchivEKZKDSet() : base()
		{
		}

        /// <summary>
        /// Queries the database to retrieve a set of ArchivEKZKDItem objects.
        /// </summary>
		/// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="mandant">The Mandant field value.</param>
        /// <returns>The ArchivEKZKDSet instance corresponding to the query result.</returns>
        public static ArchivEKZKDSet Fetch(IEntityAdapter adapter
										, short mandant)
        {
            // Defaults to reading with snapshot isolation, i.e. uncommittedSnapshot false.
            return ArchivEKZKDSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Queries the database to retrieve a set of ArchivEKZKDItem objects.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="mandant">The Mandant field value.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether the snapshot isolation level should be avoided when executing the query. When set to true, the committed data will not be taken into account and unpredictable results may occur.</param>
        /// <returns>The ArchivEKZKDSet instance corresponding to the query result.</returns>
        public static ArchivEKZKDSet Fetch(IEntityAdapter adapter
										, short mandant
										, bool uncommittedSnapshot)
        {
	        QueryParameterList parameters = new QueryParameterList();
	        parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the client only, so the set can hold every archived revision of that
			// Mandant.
			parameters.AddClauseParameter("Mandant", mandant);
	        return ArchivEKZKDSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Queries the database to retrieve a set of ArchivEKZKDItem entities.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
        /// <param name="parameters">Additional parameters to apply to the SQL query.</param>
        /// <returns>The ArchivEKZKDSet instance corresponding to the query result or <c>null</c> if no item is found.</returns>
        public static ArchivEKZKDSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	    {
	        // May return null when nothing matches instead of an empty set, so callers must check.
	        return adapter.Fetch<ArchivEKZKDSet>(parameters);
	    }

        /// <summary>
        /// Finds the first item in the set of the specified type.
        /// </summary>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="belID">The BelID field value.</param>
		/// <param name="iD">The ID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
		/// <returns>The first ArchivEKZKDItem item instance which matches the search criteria.</returns>
		public ArchivEKZKDItem FindItem(int aenderungsNr
									, int belID
									, int iD
									, short mandant)
		{
			// Searches only the items already loaded into this set; it does not query the
			// database.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(ArchivEKZKDItem.AenderungsNrFieldID, aenderungsNr);
			predicateProperties.AddEquals(ArchivEKZKDItem.BelIDFieldID, belID);
			predicateProperties.AddEquals(ArchivEKZKDItem.IDFieldID, iD);
			predicateProperties.AddEquals(ArchivEKZKDItem.MandantFieldID, mandant);
			// Returns the first match, or the base class result when nothing matches; duplicates
			// past the first are ignored.
			return base.FindFirst(predicateProperties);
        }
	}
}
