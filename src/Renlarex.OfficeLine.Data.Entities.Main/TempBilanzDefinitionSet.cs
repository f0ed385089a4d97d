using System;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
	{
	/// <summary>
	/// The <see cref="TempBilanzDefinitionSet" /> represents a set of <see cref="TempBilanzDefinitionItem"/> objects.
	/// </summary>
	/// <remarks>
	/// The entity set class is one of the core infrastructure classes of the Renlarex.OfficeLine.Data.Entities business object framework.<br/>
	/// An entity item class represents a single record of a data set. An entity set class contains an enumeration of such records.
	/// </remarks>
    [Serializable]
    public class TempBilanzDefinitionSet : EntitySet<TempBilanzDefinitionItem>
	   {
		#region constructors

	    #region public TempBilanzDefinitionSet()

	    /// <summary>
		/// Initializes a new instance of the <see cref="TempBilanzDefinitionSet"/> class.
		/// </summary>
        public TempBilanzDefinitionSet()
           {
           }

	    #endregion

		#endregion

		#region public override Type EntityType

	    /// <summary>
		/// Gets the Type object corresponding to this entity.
		/// </summary>
		public override Type EntityType
	       {
		   get { return typeof( TempBilanzDefinitionItem ); }
	       }

	    #endregion

		#region public static TempBilanzDefinitionSet Fetch(IEntityAdapter adapter)

	    /// <summary>
	    /// Fetches a <see cref="TempBilanzDefinitionSet"/> from the data source.
	    /// </summary>
	    /// <param name="adapter">The entity adapter.</param>
		public static TempBilanzDefinitionSet Fetch( IEntityAdapter adapter )
           {
           // Loads every record of the table without a filter, as a normal read without an
           // uncommitted snapshot.
           return Fetch( adapter, false );
           }

	    /// <summary>
	    /// Fetches a <see cref="TempBilanzDefinitionSet"/> from the data source.
	    /// </summary>
	    /// <param name="adapter">The entity adapter.</param>
        /// <param name="uncommittedSnapshot">Determines whether or not to use an uncommitted snapshot on a transaction isolation level supporting this feature, e.g. Microsoft SQL Server SNAPSHOT transation mode.</param>
	    public static TempBilanzDefinitionSet Fetch( IEntityAdapter adapter, bool uncommittedSnapshot )
           {
           QueryParameterList parameters = new QueryParameterList();

		   // No clause parameter is added, so every record of the table is returned whatever its
		   // ConnID.
		   parameters.UncommittedSnapshot = uncommittedSnapshot;

           return Fetch( adapter, parameters );
           }

		/// <summary>
		/// Fetches a <see cref="TempBilanzDefinitionSet"/> from the data source.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		public static TempBilanzDefinitionSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		   {
		   // The parameter list decides both the filter and the snapshot behaviour of the query.
		   return adapter.Fetch<TempBilanzDefinitionSet>( parameters );
		   }
		#endregion

	    #region public TempBilanzDefinitionItem FindItem(...)

	    /// <summary>
	    /// Returns the first <see cref="TempBilanzDefinitionItem"/> with the given values.
	    /// </summary>
	    public TempBilanzDefinitionItem FindItem( int connID, int iD )
	       {
		   PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();

		   // The search runs on the records already held in this set and does not query the data
		   // source again.
		   predicateProperties.AddEquals( "ConnID", connID );
		   predicateProperties.AddEquals( "ID", iD );
           // Returns the first record that matches both key values. The result is null-like or
           // empty when no loaded record matches, as FindFirst decides.
           return FindFirst( predicateProperties );
	       }

	    #endregion

	   }
	}
