namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel.Design;
	using System.Drawing.Design;
    using Renlarex.Core.ComponentModel;
	using Renlarex.Core.Resources;
    using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents a collection of <see cref="ArchivEKZuschlaegeItem" /> instances.
	/// </summary>
	[Serializable]
	public class ArchivEKZuschlaegeSet : EntitySet<ArchivEKZuschlaegeItem>
	{
        /// <summary>
        /// Provides the type of the entity item class.
        /// </summary>
        /// <returns>The ArchivEKZuschlaegeItem type reference.</returns>
		public override Type EntityType
		{
			// Tells the generic adapter which item type the set holds.
			get { return typeof(ArchivEKZuschlaegeItem); }
		}	
	
		/// <summary>
		/// Creates a new instance of the <see cref="ArchivEKZuschlaegeSet" /> class.
		/// </summary>
		public ArchivEKZuschlaegeSet() : base()
		{
		}

        /// <summary>
        /// Queries the database to retrieve a set of ArchivEKZuschlaegeItem objects.
        /// </summary>
		/// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="mandant">The Mandant field value.</param>
        /// <returns>The ArchivEKZuschlaegeSet instance corresponding to the query result.</returns>
        public static ArchivEKZuschlaegeSet Fetch(IEntityAdapter adapter
										, short mandant)
        {
            // Defaults to reading with snapshot isolation, i.e. uncommittedSnapshot false.
            return ArchivEKZuschlaegeSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Queries the database to retrieve a set of ArchivEKZuschlaegeItem objects.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
		/// <param name="mandant">The Mandant field value.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether the snapshot isolation level should be avoided when executing the query. When set to true, the committed data will not be taken into account and unpredictable results may occur.</param>
        /// <returns>The ArchivEKZuschlaegeSet instance corresponding to the query result.</returns>
        public static ArchivEKZuschlaegeSet Fetch(IEntityAdapter adapter
										, short mandant
										, bool uncommittedSnapshot)
        {
	        QueryParameterList parameters = new QueryParameterList();
	        parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the client only, so the set can span every document and revision of that
			// Mandant.
			parameters.AddClauseParameter("Mandant", mandant);
	        return ArchivEKZuschlaegeSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Queries the database to retrieve a set of ArchivEKZuschlaegeItem entities.
        /// </summary>
        /// <param name="adapter">The adapter to query the data source.</param>
        /// <param name="parameters">Additional parameters to apply to the SQL query.</param>
        /// <returns>The ArchivEKZuschlaegeSet instance corresponding to the query result or <c>null</c> if no item is found.</returns>
        public static ArchivEKZuschlaegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	    {
	        // May return null when nothing matches instead of an empty set.
	        return adapter.Fetch<ArchivEKZuschlaegeSet>(parameters);
	    }

        /// <summary>
        /// Finds the first item in the set of the specified type.
        /// </summary>
		/// <param name="aenderungsNr">The AenderungsNr field value.</param>
		/// <param name="belID">The BelID field value.</param>
		/// <param name="zuschlagID">The ZuschlagID field value.</param>
		/// <param name="vorPosID">The VorPosID field value.</param>
		/// <param name="mandant">The Mandant field value.</param>
		/// <returns>The first ArchivEKZuschlaegeItem item instance which matches the search criteria.</returns>
		public ArchivEKZuschlaegeItem FindItem(int aenderungsNr
									, int belID
									, int zuschlagID
									, int vorPosID
									, short mandant)
		{
			// Searches only the items already loaded into this set; it does not query the
			// database.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(ArchivEKZuschlaegeItem.AenderungsNrFieldID, aenderungsNr);
			predicateProperties.AddEquals(ArchivEKZuschlaegeItem.BelIDFieldID, belID);
			predicateProperties.AddEquals(ArchivEKZuschlaegeItem.ZuschlagIDFieldID, zuschlagID);
			predicateProperties.AddEquals(ArchivEKZuschlaegeItem.VorPosIDFieldID, vorPosID);
			predicateProperties.AddEquals(ArchivEKZuschlaegeItem.MandantFieldID, mandant);
			// Returns only the first match; all five key values must agree.
			return base.FindFirst(predicateProperties);
        }
	}
}
