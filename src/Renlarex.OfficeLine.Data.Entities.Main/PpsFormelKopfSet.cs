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
  /// <para>Represents the collection of <i>PpsFormelKopfSet</i> objects.</para>
  /// <para>Fetches from the <i>PPSFormelKopf</i> table.</para>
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
  /// // do something useful with PpsFormelKopfSet
  /// </code>
  /// </example>
  #region Entity Class Attributes
  [System.SerializableAttribute()]
  #endregion

  public class PpsFormelKopfSet : EntitySet<PpsFormelKopfItem> {
    #region Constructors
    /// <summary>
    /// Creates a new instance of the PpsFormelKopfSet class.
    /// </summary>
    public PpsFormelKopfSet() {}
    #endregion // Constructors

    #region Public Override Properties
    /// <summary>
    /// Gets the type of the entities in this set.
    /// </summary>
    public override Type EntityType {
      // Must match the generic argument of the base set.
      get { return typeof(PpsFormelKopfItem); }
    }
    #endregion // Public Override Properties

    #region Public Static Fetch Methods based on primary keys
    /// <overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFormelKopfSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFormelKopfSet.
    /// </remarks>
    /// </overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFormelKopfSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFormelKopfSet.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="mandant">Key field</param>
    public static PpsFormelKopfSet Fetch(IEntityAdapter adapter, short mandant) {
      // Defaults to committed reads.
      return Fetch(adapter, mandant, false);
    }
    
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFormelKopfSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFormelKopfSet.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="mandant">Key field</param>
    /// <param name="uncommittedSnapshot">A boolean that defines if the fetch uncommitted reads (snapshot) or not.
    /// <p>By Default is False => committed reads.</p>
    ///</param>
    public static PpsFormelKopfSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
      QueryParameterList parameters = new QueryParameterList();
      // Set before the clause so the adapter honours the read mode.
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // Filters on the client only, so every formula header of that client is loaded; empty when
      // it has none.
      parameters.AddClauseParameter(PpsFormelKopfItem.MandantFieldID, mandant);
      return PpsFormelKopfSet.Fetch(adapter, parameters);
    }
    #endregion // Public Static Fetch Methods

    #region Public Static Fetch Method based on QueryParameterList

    /// <summary>
    /// <para>Returns a new filled instance of PpsFormelKopfSet using QueryParameterList.
    /// </para>
    /// <remarks>
    /// This method performs a custom query on the database using more advanced options given
    /// by the QueryParameterList.
    /// </remarks>
    /// </summary>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the set.</param>
    /// <param name="parameters">The Renlarex.OfficeLine.Data.QueryParameterList object
    /// specifying the complex where clause, filters or sorting conditions of this query.</param>
    public static PpsFormelKopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
      // All key based overloads end in this adapter call.
      return adapter.Fetch<PpsFormelKopfSet>(parameters);
    }

    #endregion // Public Static Fetch Method based on QueryParameterList

    #region Public Instance FindItem method
    /// <summary>
    /// Returns a PpsFormelKopfItem instance from this instance that has specified key.
    /// </summary>
    /// <param name="formelID">Property value.</param>
    /// <param name="mandant">Property value.</param>
    public PpsFormelKopfItem FindItem(string formelID, short mandant) {
      // Searches the loaded rows only; no query runs.
      PredicatePropertyCollection e = new PredicatePropertyCollection();
      e.AddEquals("FormelID", formelID);
      e.AddEquals("Mandant", mandant);
      // FormelID and client form the key, so at most one loaded header matches, or none.
      return FindFirst(e);
    }
    #endregion // Public Instance FindItem method

  } // PpsFormelKopfSet

  #endregion // Entity Collection Class

}
