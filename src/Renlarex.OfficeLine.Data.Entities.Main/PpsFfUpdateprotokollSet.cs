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
  /// <para>Represents the collection of <i>PpsFfUpdateprotokollSet</i> objects.</para>
  /// <para>Fetches from the <i>PPSFFUpdateprotokoll</i> table.</para>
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
  /// // do something useful with PpsFfUpdateprotokollSet
  /// </code>
  /// </example>
  #region Entity Class Attributes
  [System.SerializableAttribute()]
  #endregion

  public class PpsFfUpdateprotokollSet : EntitySet<PpsFfUpdateprotokollItem> {
    #region Constructors
    /// <summary>
    /// Creates a new instance of the PpsFfUpdateprotokollSet class.
    /// </summary>
    public PpsFfUpdateprotokollSet() {}
    #endregion // Constructors

    #region Public Override Properties
    /// <summary>
    /// Gets the type of the entities in this set.
    /// </summary>
    public override Type EntityType {
      // Must match the generic argument of the base set.
      get { return typeof(PpsFfUpdateprotokollItem); }
    }
    #endregion // Public Override Properties

    #region Public Static Fetch Methods based on primary keys
    /// <overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollSet.
    /// </remarks>
    /// </overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollSet.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="mandant">Key field</param>
    public static PpsFfUpdateprotokollSet Fetch(IEntityAdapter adapter, short mandant) {
      // Defaults to committed reads.
      return Fetch(adapter, mandant, false);
    }
    
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfUpdateprotokollSet.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="mandant">Key field</param>
    /// <param name="uncommittedSnapshot">A boolean that defines if the fetch uncommitted reads (snapshot) or not.
    /// <p>By Default is False => committed reads.</p>
    ///</param>
    public static PpsFfUpdateprotokollSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
      QueryParameterList parameters = new QueryParameterList();
      // Set before the clause so the adapter honours the read mode.
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // Filters on the client only, returning the whole log of that client; empty when it has
      // none.
      parameters.AddClauseParameter(PpsFfUpdateprotokollItem.MandantFieldID, mandant);
      return PpsFfUpdateprotokollSet.Fetch(adapter, parameters);
    }
    #endregion // Public Static Fetch Methods

    #region Public Static Fetch Method based on QueryParameterList

    /// <summary>
    /// <para>Returns a new filled instance of PpsFfUpdateprotokollSet using QueryParameterList.
    /// </para>
    /// <remarks>
    /// This method performs a custom query on the database using more advanced options given
    /// by the QueryParameterList.
    /// </remarks>
    /// </summary>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the set.</param>
    /// <param name="parameters">The Renlarex.OfficeLine.Data.QueryParameterList object
    /// specifying the complex where clause, filters or sorting conditions of this query.</param>
    public static PpsFfUpdateprotokollSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
      // All key based overloads end in this adapter call.
      return adapter.Fetch<PpsFfUpdateprotokollSet>(parameters);
    }

    #endregion // Public Static Fetch Method based on QueryParameterList

    #region Public Instance FindItem method
    /// <summary>
    /// Returns a PpsFfUpdateprotokollItem instance from this instance that has specified key.
    /// </summary>
    /// <param name="mandant">Property value.</param>
    /// <param name="protokollId">Property value.</param>
    public PpsFfUpdateprotokollItem FindItem(short mandant, int protokollId) {
      // Searches the loaded rows only; no query runs.
      PredicatePropertyCollection e = new PredicatePropertyCollection();
      e.AddEquals("Mandant", mandant);
      e.AddEquals("ProtokollId", protokollId);
      // Client and ProtokollId form the key, so at most one loaded row matches, or none.
      return FindFirst(e);
    }
    #endregion // Public Instance FindItem method

  } // PpsFfUpdateprotokollSet

  #endregion // Entity Collection Class

}
