namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
	using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    
    #region BuchungserfassungAkzSet
    
    /// <summary>
    /// Represents a set of Buchungserfassung_Akz entities.
    /// </summary>
    [Serializable]
    public class BuchungserfassungAkzSet : EntitySet<BuchungserfassungAkzItem>
    {
		#region Construction / Finalization
		
        /// <summary>
        /// Initializes a new instance of the BuchungserfassungAkzSet class.
        /// </summary>
        public BuchungserfassungAkzSet()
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
            get { return typeof(BuchungserfassungAkzItem); }
        }
        #endregion
        #region Operations
        /// <summary>
        /// Fetches all Buchungserfassung_Akz entities using the specified adapter.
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
        public static BuchungserfassungAkzSet Fetch(IEntityAdapter adapter,
				 System.Int16 mandant)
        {
            // This overload always passes false, so callers get a committed read unless they pick
            // the three-argument form.
            return Fetch(adapter,
				 mandant,
				 false);
        }

        /// <summary>
        /// Fetches all Buchungserfassung_Akz entities using the specified adapter.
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
        public static BuchungserfassungAkzSet Fetch(IEntityAdapter adapter,
				 System.Int16 mandant,
				 System.Boolean uncommittedSnapshot)
        {
            // The parameter list carries both the snapshot flag and the where-clause values to the
            // adapter in one object.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The clause name must match the field ID "Mandant" exactly, since the adapter builds
            // its filter from this string.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches all Buchungserfassung_Akz entities using the specified adapter and query parameters.
        /// </summary>
        /// <param name="adapter">
        /// An <see cref="IEntityAdapter"/> used to fetch the data.
        /// </param>
        /// <param name="parameters">
        /// A <see cref="QueryParameterList"/> used to specify where-clause predicates and other parameters for the fetch operation.
        /// </param>
        public static BuchungserfassungAkzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All the other fetch overloads end here, so any change to how the adapter is called
            // belongs in this one place.
            return adapter.Fetch<BuchungserfassungAkzSet>(parameters);
        }

        /// <summary>
        /// Returns the first <see cref="BuchungserfassungAkzItem"/> matching the
        /// specified primary key values and optional range predicates.
        /// </summary>
        /// <param name="tan">A value for parameter 'Tan'.</param>
        /// <param name="ktoKo">A value for parameter 'KtoKo'.</param>
        /// <param name="akz">A value for parameter 'Akz'.</param>
        /// <param name="mandant">A value for parameter 'Mandant'.</param>
        /// <returns>
        /// A <see cref="BuchungserfassungAkzItem"/> entity, or <c>null</c> 
        /// if no matching entity was found.
        /// </returns>
        public BuchungserfassungAkzItem FindItem(System.Int32 tan,
				 System.String ktoKo,
				 System.String akz,
				 System.Int16 mandant)
        {
            // All four key parts are matched together; a row found on Tan alone could belong to
            // another company or marker.
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("Tan", tan);
            predicates.AddEquals("KtoKo", ktoKo);
            predicates.AddEquals("Akz", akz);
            predicates.AddEquals("Mandant", mandant);
            // FindFirst searches only the items already in this set and returns null when none
            // match; it does not query the database.
            return FindFirst(predicates);
        }
		#endregion

		#region Convenience Overloads
         /// <summary>
        /// Fetches all Buchungserfassung_Akz entities using the specified adapter.
        /// </summary>
        /// <param name="adapter">
        /// An <see cref="IEntityAdapter"/> used to fetch the data.
        /// </param>
        /// <param name="tan">
        /// A value for parameter 'Tan'.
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
        public static BuchungserfassungAkzSet Fetch(IEntityAdapter adapter,
				 System.Int32 tan,
				 System.Int16 mandant,
				 System.Boolean uncommittedSnapshot)
        {
            // This narrows the fetch to one entry number within one company, which gives all the
            // marker rows of that entry.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("Tan", tan);
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }
		#endregion
	}
    #endregion
}
