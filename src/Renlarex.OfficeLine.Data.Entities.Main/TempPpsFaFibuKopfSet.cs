using System;
using Renlarex.OfficeLine.Data;
using System.Data.Common;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Provides access to collections of TempPpsFaFibuKopfItem objects.
  /// </summary>
  /// <seealso cref="TempPpsFaFibuKopfItem"/>
  [Serializable()]
  public class TempPpsFaFibuKopfSet
    : EntitySet<TempPpsFaFibuKopfItem>
  {
    #region Construction

    /// <summary>
    /// Initializes a new instance of the TempPpsFaFibuKopfSet class.
    /// </summary>
    public TempPpsFaFibuKopfSet()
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
        // The set reports the item type, not its own type, so code that builds or casts members
        // from EntityType gets TempPpsFaFibuKopfItem.
        get { return typeof( TempPpsFaFibuKopfItem ); }
    }

    #endregion

      #region Public Methods

    /// <summary>
    /// Fetches a TempPpsFaFibuKopfSet object with data from the data source.
    /// </summary>
    /// <param name="adapter">The <see cref="IEntityAdapter"/> to use to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the data.</param>
    /// <returns>A TempPpsFaFibuKopfSet.</returns>
    public static TempPpsFaFibuKopfSet Fetch( IEntityAdapter adapter, Int16 mandant)
    {
        // Defaults to committed data only; pass true through the other overload to read rows not
        // yet committed.
        return Fetch( adapter, mandant, false );
    }

    /// <summary>
    /// Fetches a TempPpsFaFibuKopfSet object with data from the data source.
    /// </summary>
    /// <param name="adapter">The <see cref="IEntityAdapter"/> to use to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the data.</param>
    /// <param name="uncommittedSnapshot">A value indicating whether uncommitted data is to be fetched.</param>
    /// <returns>A TempPpsFaFibuKopfSet.</returns>
    public static TempPpsFaFibuKopfSet Fetch( IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
    {
        // Only Mandant is filtered here, so the result holds every header of that client across
        // all ConnID and BelIDFa values.
        QueryParameterList parameters = new QueryParameterList();
        parameters.UncommittedSnapshot = uncommittedSnapshot;
        // The field name is a literal here rather than the item's MandantFieldID constant, so both
        // must be renamed together.
        parameters.AddClauseParameter( "Mandant", mandant );
        return Fetch( adapter, parameters );
    }

    /// <summary>
    /// Fetches a TempPpsFaFibuKopfSet object using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The <see cref="IEntityAdapter"/> to use to fetch the object data.</param>
    /// <param name="parameters">A <see cref="QueryParameterList"/> containing the query parameters.</param>
    /// <returns>A TempPpsFaFibuKopfSet.</returns>
    public static TempPpsFaFibuKopfSet Fetch( IEntityAdapter adapter, QueryParameterList parameters)
    {
        // Any filtering, ordering or uncommitted-read choice comes only from the parameter list;
        // this overload adds nothing of its own.
        return adapter.Fetch< TempPpsFaFibuKopfSet >( parameters );
    }

        /// <summary>
        /// Finds the first instance of TempPpsFaFibuKopfItem in the specified collection with matching property values.
        /// </summary>
        /// <param name="belIDFa">The value to be searched for in the BelIDFa property.</param>
        /// <param name="connID">The value to be searched for in the ConnID property.</param>
        /// <param name="mandant">The value to be searched for in the Mandant property.</param>
        /// <returns>The first matching TempPpsFaFibuKopfItem; otherwise, <b>null</b>.</returns>
        public TempPpsFaFibuKopfItem FindItem(Int32 belIDFa, Int32 connID, Int16 mandant)
        {
            // All three key fields are matched, so at most one row of a key-unique set can match;
            // a set holding duplicates yields only the first.
            PredicatePropertyCollection searchPredicates = new PredicatePropertyCollection();
            // The literal "BelIDFa" must match the item's BelIDFaFieldID spelling exactly,
            // including the capital D, for the predicate to find the property.
            searchPredicates.AddEquals( "BelIDFa", belIDFa );
            searchPredicates.AddEquals( "ConnID", connID );
            searchPredicates.AddEquals( "Mandant", mandant );
            // Searches only the items already loaded in this set and issues no query; returns null
            // when nothing matches.
            return ( TempPpsFaFibuKopfItem )FindFirst( searchPredicates );
        }
#endregion
  }
}
