using System;
using Renlarex.OfficeLine.Data;
using System.Data.Common;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Provides access to collections of TempPpsFaFibuPositionenItem objects.
  /// </summary>
  /// <seealso cref="TempPpsFaFibuPositionenItem"/>
  [Serializable()]
  public class TempPpsFaFibuPositionenSet
    : EntitySet<TempPpsFaFibuPositionenItem>
  {
    #region Construction

    /// <summary>
    /// Initializes a new instance of the TempPpsFaFibuPositionenSet class.
    /// </summary>
    public TempPpsFaFibuPositionenSet()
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
        get { return typeof( TempPpsFaFibuPositionenItem ); }
    }

    #endregion

      #region Public Methods

    /// <summary>
    /// Fetches a TempPpsFaFibuPositionenSet object with data from the data source.
    /// </summary>
    /// <param name="adapter">The <see cref="IEntityAdapter"/> to use to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the data.</param>
    /// <returns>A TempPpsFaFibuPositionenSet.</returns>
    public static TempPpsFaFibuPositionenSet Fetch( IEntityAdapter adapter, Int16 mandant)
    {
        // Defaults to committed data only.
        return Fetch( adapter, mandant, false );
    }

    /// <summary>
    /// Fetches a TempPpsFaFibuPositionenSet object with data from the data source.
    /// </summary>
    /// <param name="adapter">The <see cref="IEntityAdapter"/> to use to fetch the object data.</param>
    /// <param name="mandant">The Mandant value used to fetch the data.</param>
    /// <param name="uncommittedSnapshot">A value indicating whether uncommitted data is to be fetched.</param>
    /// <returns>A TempPpsFaFibuPositionenSet.</returns>
    public static TempPpsFaFibuPositionenSet Fetch( IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
    {
        // Filters by Mandant alone, so positions of every ConnID and RueckmeldungID for that
        // client are loaded.
        QueryParameterList parameters = new QueryParameterList();
        parameters.UncommittedSnapshot = uncommittedSnapshot;
        // Literal field name; it must stay in step with
        // TempPpsFaFibuPositionenItem.MandantFieldID.
        parameters.AddClauseParameter( "Mandant", mandant );
        return Fetch( adapter, parameters );
    }

    /// <summary>
    /// Fetches a TempPpsFaFibuPositionenSet object using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The <see cref="IEntityAdapter"/> to use to fetch the object data.</param>
    /// <param name="parameters">A <see cref="QueryParameterList"/> containing the query parameters.</param>
    /// <returns>A TempPpsFaFibuPositionenSet.</returns>
    public static TempPpsFaFibuPositionenSet Fetch( IEntityAdapter adapter, QueryParameterList parameters)
    {
        // All filtering comes from the supplied parameters.
        return adapter.Fetch< TempPpsFaFibuPositionenSet >( parameters );
    }

        /// <summary>
        /// Finds the first instance of TempPpsFaFibuPositionenItem in the specified collection with matching property values.
        /// </summary>
        /// <param name="connID">The value to be searched for in the ConnID property.</param>
        /// <param name="rueckmeldungID">The value to be searched for in the RueckmeldungID property.</param>
        /// <param name="mandant">The value to be searched for in the Mandant property.</param>
        /// <returns>The first matching TempPpsFaFibuPositionenItem; otherwise, <b>null</b>.</returns>
        public TempPpsFaFibuPositionenItem FindItem(Int32 connID, Int32 rueckmeldungID, Int16 mandant)
        {
            // Matches the full key, so a set without duplicate keys yields at most one item.
            PredicatePropertyCollection searchPredicates = new PredicatePropertyCollection();
            // These literal names must match the item's field constants exactly, case included.
            searchPredicates.AddEquals( "ConnID", connID );
            searchPredicates.AddEquals( "RueckmeldungID", rueckmeldungID );
            searchPredicates.AddEquals( "Mandant", mandant );
            // Searches only the loaded items, with no query; returns null when nothing matches.
            return ( TempPpsFaFibuPositionenItem )FindFirst( searchPredicates );
        }
#endregion
  }
}
