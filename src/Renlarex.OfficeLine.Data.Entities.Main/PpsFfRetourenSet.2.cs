namespace Renlarex.OfficeLine.Data.Entities.Main {
  using System;    
  using Renlarex.Core;
  using Renlarex.Core.Collections;
  using Renlarex.Core.ComponentModel;
  using Renlarex.OfficeLine.Data;

  #region Inherit using's
  
	using System.Data.SqlClient;
	using Renlarex.OfficeLine.Data;

  #endregion

  #region Entity Collection Class

  /// <summary>
  /// <para>Represents the collection of <i>PpsFfRetourenSet</i> objects.</para>
  /// <para>Fetches from the <i>PPSFFRetouren</i> table.</para>
  /// <para>No description available.</para></summary>
  /// <example>
  /// The following example creates an instance of EntityCollection and accesses some of its
  /// properties and methods.
  /// <code>
  /// Using System
  /// Using System.Data
  /// Using Renlarex.OfficeLine.Data
  /// Using Renlarex.OfficeLine.Entities
  /// 
  /// IEntityAdapter adapter = EntityAdapterFactory.CreateInstance();
  /// 
  /// // do something useful with PpsFfRetourenSet
  /// </code>
  /// </example>
  #region Entity Class Attributes
  [System.SerializableAttribute()]
  #endregion

  public class PpsFfRetourenSet : EntitySet<PpsFfRetourenItem> {
    #region Constructors
    /// <summary>
    /// Creates a new instance of the PpsFfRetourenSet class.
    /// </summary>
    public PpsFfRetourenSet() {}
    #endregion // Constructors

    #region Public Override Properties
    /// <summary>
    /// Gets the type of the entities in this set.
    /// </summary>
    public override Type EntityType {
      // The set reports its element type so the base set can build and check PpsFfRetourenItem
      // rows; it must match the generic argument.
      get { return typeof(PpsFfRetourenItem); }
    }
    #endregion // Public Override Properties

    #region Public Static Fetch Methods based on primary keys
    /// <overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfRetourenSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfRetourenSet.
    /// </remarks>
    /// </overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfRetourenSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfRetourenSet.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="mandant">Key field</param>
    public static PpsFfRetourenSet Fetch(IEntityAdapter adapter, short mandant) {
      // Defaults to committed reads; pass true only where a read of uncommitted data is
      // acceptable.
      return Fetch(adapter, mandant, false);
    }
    
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfRetourenSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfRetourenSet.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="mandant">Key field</param>
    /// <param name="uncommittedSnapshot">A boolean that defines if the fetch uncommitted reads (snapshot) or not.
    /// <p>By Default is False => committed reads.</p>
    ///</param>
    public static PpsFfRetourenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
      QueryParameterList parameters = new QueryParameterList();
      // Set the read mode before adding clauses, since the whole list is handed to the adapter as
      // one query description.
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // Filters on the client only, so the set holds every return of that client; with no matching
      // row the set comes back empty. The field name is a literal here, unlike the sibling sets
      // that use the item's constant, so a renamed column must be changed in this string by hand.
      parameters.AddClauseParameter("Mandant", mandant);
      return PpsFfRetourenSet.Fetch(adapter, parameters);
    }
    #endregion // Public Static Fetch Methods

    #region Public Static Fetch Method based on QueryParameterList

    /// <summary>
    /// <para>Returns a new filled instance of PpsFfRetourenSet using QueryParameterList.
    /// </para>
    /// <remarks>
    /// This method performs a custom query on the database using more advanced options given
    /// by the QueryParameterList.
    /// </remarks>
    /// </summary>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the set.</param>
    /// <param name="parameters">The Renlarex.OfficeLine.Data.QueryParameterList object
    /// specifying the complex where clause, filters or sorting conditions of this query.</param>
    public static PpsFfRetourenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
      // All key based overloads end here, so any change to how sets are fetched belongs in the
      // adapter call.
      return adapter.Fetch<PpsFfRetourenSet>(parameters);
    }

    #endregion // Public Static Fetch Method based on QueryParameterList

    #region Public Instance FindItem method
    /// <summary>
    /// Returns a PpsFfRetourenItem instance from this instance that has specified key.
    /// </summary>
    /// <param name="belId">Property value.</param>
    /// <param name="belPosId">Property value.</param>
    /// <param name="mandant">Property value.</param>
    public PpsFfRetourenItem FindItem(int belId, int belPosId, short mandant) {
      // Searches only the rows already loaded in this set; it runs no query.
      PredicatePropertyCollection e = new PredicatePropertyCollection();
      e.AddEquals("BelId", belId);
      e.AddEquals("BelPosId", belPosId);
      // All three key parts are matched, so a row with the same document and position under
      // another client is not returned.
      e.AddEquals("Mandant", mandant);
      // FindFirst returns the first match; because the three values form the key, at most one
      // loaded row should match.
      return FindFirst(e);
    }
    #endregion // Public Instance FindItem method

  } // PpsFfRetourenSet

  #endregion // Entity Collection Class

}
