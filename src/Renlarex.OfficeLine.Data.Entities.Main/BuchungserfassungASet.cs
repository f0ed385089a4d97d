namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
	using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    
    #region BuchungserfassungASet
    
    /// <summary>
    /// Represents a set of Buchungserfassung_A entities.
    /// </summary>
    [Serializable]
    public class BuchungserfassungASet : EntitySet<BuchungserfassungAItem>
    {
		#region Construction / Finalization
		
        /// <summary>
        /// Initializes a new instance of the BuchungserfassungASet class.
        /// </summary>
        public BuchungserfassungASet()
            : base()
        {
        }
        #endregion
		#region Properties
		/// <summary>
        /// Gets the type of the entity contained in the set.
        /// </summary>
        public override System.Type EntityType
        {
            // The set reports its item type here, so fetch and find code can learn what entity
            // each row becomes.
            get { return typeof(BuchungserfassungAItem); }
        }
        #endregion
        #region Operations
        /// <summary>
        /// Fetches all Buchungserfassung_A entities using the specified adapter.
        /// </summary>
        /// <param name="adapter">
        /// An <see cref="IEntityAdapter"/> used to fetch the data.
        /// </param>
        /// <param name="mandant">
        /// A value for parameter 'Mandant'.
        /// </param>
        /// <remarks>
        /// This method performs a simple fetch using the adapter. No predicates are used to filter the result.
        /// For scalable data access, it is strongly recommended that you use an overload that allows query parameters be to specified.
        /// </remarks>
        public static BuchungserfassungASet Fetch(IEntityAdapter adapter,
				 System.Int16 mandant)
        {
            // This overload always passes false, so callers get a committed read unless they pick
            // the three-argument form.
            return Fetch(adapter,
				 mandant,
				 false);
        }

        /// <summary>
        /// Fetches all Buchungserfassung_A entities using the specified adapter.
        /// </summary>
        /// <param name="adapter">
        /// An <see cref="IEntityAdapter"/> used to fetch the data.
        /// </param>
        /// <param name="mandant">
        /// A value for parameter 'Mandant'.
        /// </param>
        /// <param name="uncommittedSnapshot">
        /// A value that indicates whether an uncommitted snapshot of the database is to be fetched.<br></br>
        /// If you are running a single-database environment with a transactional data model, you
        /// generally use <c>true</c> to increase the concurrency of your system. If you are running a
        /// multi-database environment or have a lot of independent concurrent write activity, you will
        /// generally use <c>false</c>.
        /// </param>
        /// <remarks>
        /// This method performs a simple fetch using the adapter. No predicates are used to filter the result.
        /// For scalable data access, it is strongly recommended that you use an overload that allows query parameters be to specified.
        /// </remarks>
        public static BuchungserfassungASet Fetch(IEntityAdapter adapter,
				 System.Int16 mandant,
				 System.Boolean uncommittedSnapshot)
        {
            // The parameter list carries both the snapshot flag and the where-clause values to the
            // adapter in one object.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Mandant is the only clause, so every row of this company is read; on large tables
            // prefer the parameter-list overload.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches all Buchungserfassung_A entities using the specified adapter and query parameters.
        /// </summary>
        /// <param name="adapter">
        /// An <see cref="IEntityAdapter"/> used to fetch the data.
        /// </param>
        /// <param name="parameters">
        /// A <see cref="QueryParameterList"/> used to specify where-clause predicates and other parameters for the fetch operation.
        /// </param>
        public static BuchungserfassungASet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All the other fetch overloads end here, so any change to how the adapter is called
            // belongs in this one place.
            return adapter.Fetch<BuchungserfassungASet>(parameters);
        }

        /// <summary>
        /// Returns the first <see cref="BuchungserfassungAItem"/> matching the
        /// specified primary key values and optional range predicates.
        /// </summary>
        /// <param name="tan">A value for parameter 'Tan'.</param>
        /// <param name="tanArchiv">A value for parameter 'TanArchiv'.</param>
        /// <param name="mandant">A value for parameter 'Mandant'.</param>
        /// <returns>
        /// A <see cref="BuchungserfassungAItem"/> entity, or <c>null</c> 
        /// if no matching entity was found.
        /// </returns>
        public BuchungserfassungAItem FindItem(System.Int32 tan,
				 System.Int32 tanArchiv,
				 System.Int16 mandant)
        {
            // The key is Tan, TanArchiv and Mandant together; leaving one out could return the
            // wrong archived row.
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("Tan", tan);
            predicates.AddEquals("TanArchiv", tanArchiv);
            predicates.AddEquals("Mandant", mandant);
            // FindFirst searches only the items already in this set and returns null when none
            // match; it does not query the database.
            return FindFirst(predicates);
        }
		#endregion
	}
    #endregion
}
