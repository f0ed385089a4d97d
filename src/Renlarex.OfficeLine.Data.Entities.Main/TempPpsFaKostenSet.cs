using System;
using Renlarex.OfficeLine.Data;
using System.Data.Common;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Provides access to collections of TempPpsFaKostenItem objects.
  /// </summary>
  /// <seealso cref="TempPpsFaKostenItem"/>
  [Serializable()]
  public class TempPpsFaKostenSet
    : EntitySet<TempPpsFaKostenItem>
  {
    #region Construction

    /// <summary>
    /// Initializes a new instance of the TempPpsFaKostenSet class.
    /// </summary>
    public TempPpsFaKostenSet()
    {
    }

    #endregion

    #region Public Properties

    /// <summary>
    /// Gets the data type of the items in the set.
    /// </summary>
    /// <value>A <see cref="T:System.Type"/>.</value>
    public override Type EntityType
    {
        // Reports the item type, not the set type.
        get { return typeof( TempPpsFaKostenItem ); }
    }

    #endregion

      #region Public Methods

    /// <summary>
    /// Fetches a TempPpsFaKostenSet object with data from the data source.
    /// </summary>
    /// <param name="adapter">The <see cref="IEntityAdapter"/> to use to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the data.</param>
    /// <returns>A TempPpsFaKostenSet.</returns>
    public static TempPpsFaKostenSet Fetch( IEntityAdapter adapter, Int16 mandant)
    {
        // Defaults to committed data only.
        return Fetch( adapter, mandant, false );
    }

    /// <summary>
    /// Fetches a TempPpsFaKostenSet object with data from the data source.
    /// </summary>
    /// <param name="adapter">The <see cref="IEntityAdapter"/> to use to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the data.</param>
    /// <param name="uncommittedSnapshot">A value indicating whether uncommitted data is to be fetched.</param>
    /// <returns>A TempPpsFaKostenSet.</returns>
    public static TempPpsFaKostenSet Fetch( IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
    {
        QueryParameterList parameters = new QueryParameterList();
        parameters.UncommittedSnapshot = uncommittedSnapshot;
        // Filters by Mandant alone, so cost rows of every ConnID, Typ and ID for that client are
        // returned.
        parameters.AddClauseParameter( "Mandant", mandant );
        return Fetch( adapter, parameters );
    }

    /// <summary>
    /// Fetches a TempPpsFaKostenSet object using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The <see cref="IEntityAdapter"/> to use to fetch the object data.</param>
    /// <param name="parameters">A <see cref="QueryParameterList"/> containing the query parameters.</param>
    /// <returns>A TempPpsFaKostenSet.</returns>
    public static TempPpsFaKostenSet Fetch( IEntityAdapter adapter, QueryParameterList parameters)
    {
        // All filtering comes from the supplied parameters.
        return adapter.Fetch< TempPpsFaKostenSet >( parameters );
    }

        /// <summary>
        /// Finds the first instance of TempPpsFaKostenItem in the specified collection with matching property values.
        /// </summary>
        /// <param name="connID">The value to be searched for in the ConnID property.</param>
        /// <param name="mandant">The value to be searched for in the Mandant property.</param>
        /// <param name="typ">The value to be searched for in the Typ property.</param>
        /// <param name="iD">The value to be searched for in the ID property.</param>
        /// <returns>The first matching TempPpsFaKostenItem; otherwise, <b>null</b>.</returns>
        public TempPpsFaKostenItem FindItem(Int32 connID, Int16 mandant, String typ, Int32 iD)
        {
            // The key has four parts, including the string Typ, so all four must be given to
            // identify one cost row.
            PredicatePropertyCollection searchPredicates = new PredicatePropertyCollection();
            searchPredicates.AddEquals( "ConnID", connID );
            searchPredicates.AddEquals( "Mandant", mandant );
            // Typ is compared by value as a string; a null or differently cased typ will not match
            // a stored one if the predicate compares exactly.
            searchPredicates.AddEquals( "Typ", typ );
            searchPredicates.AddEquals( "ID", iD );
            // Searches loaded items only; returns null when nothing matches.
            return ( TempPpsFaKostenItem )FindFirst( searchPredicates );
        }
#endregion
  }
}
