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
  /// <para>Represents the collection of <i>PpsFfRueckmeldungenSet</i> objects.</para>
  /// <para>Fetches from the <i>PPSFFRueckmeldungen</i> table.</para>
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
  /// // do something useful with PpsFfRueckmeldungenSet
  /// </code>
  /// </example>
  #region Entity Class Attributes
  [System.SerializableAttribute()]
  #endregion

  public class PpsFfRueckmeldungenSet : EntitySet<PpsFfRueckmeldungenItem> {
    #region Constructors
    /// <summary>
    /// Creates a new instance of the PpsFfRueckmeldungenSet class.
    /// </summary>
    public PpsFfRueckmeldungenSet() {}
    #endregion // Constructors

    #region Public Override Properties
    /// <summary>
    /// Gets the type of the entities in this set.
    /// </summary>
    public override Type EntityType {
      // Must stay in step with the generic argument of the base set.
      get { return typeof(PpsFfRueckmeldungenItem); }
    }
    #endregion // Public Override Properties

    #region Public Static Fetch Methods based on primary keys
    /// <overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfRueckmeldungenSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfRueckmeldungenSet.
    /// </remarks>
    /// </overloads>
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfRueckmeldungenSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfRueckmeldungenSet.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="mandant">Key field</param>
    public static PpsFfRueckmeldungenSet Fetch(IEntityAdapter adapter, short mandant) {
      // Defaults to committed reads.
      return Fetch(adapter, mandant, false);
    }
    
    /// <summary>
    /// Executes a query that returns a new, filled instance of PpsFfRueckmeldungenSet.
    /// </summary>
    /// <remarks>
    /// Executes a query that returns a new, filled instance of PpsFfRueckmeldungenSet.
    /// </remarks>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the item.</param>
    /// <param name="mandant">Key field</param>
    /// <param name="uncommittedSnapshot">A boolean that defines if the fetch uncommitted reads (snapshot) or not.
    /// <p>By Default is False => committed reads.</p>
    ///</param>
    public static PpsFfRueckmeldungenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
      QueryParameterList parameters = new QueryParameterList();
      // Set before adding the clause so the adapter reads with the chosen mode.
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // Filters on the client only, so the set holds every feedback row of that client and is
      // empty when it has none.
      parameters.AddClauseParameter(PpsFfRueckmeldungenItem.MandantFieldID, mandant);
      return PpsFfRueckmeldungenSet.Fetch(adapter, parameters);
    }
    #endregion // Public Static Fetch Methods

    #region Public Static Fetch Method based on QueryParameterList

    /// <summary>
    /// <para>Returns a new filled instance of PpsFfRueckmeldungenSet using QueryParameterList.
    /// </para>
    /// <remarks>
    /// This method performs a custom query on the database using more advanced options given
    /// by the QueryParameterList.
    /// </remarks>
    /// </summary>
    /// <param name="adapter">The IEntityAdapter instance used to fetch the set.</param>
    /// <param name="parameters">The Renlarex.OfficeLine.Data.QueryParameterList object
    /// specifying the complex where clause, filters or sorting conditions of this query.</param>
    public static PpsFfRueckmeldungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
      // Every key based overload funnels into this single adapter call.
      return adapter.Fetch<PpsFfRueckmeldungenSet>(parameters);
    }

    #endregion // Public Static Fetch Method based on QueryParameterList

    #region Public Instance FindItem method
    /// <summary>
    /// Returns a PpsFfRueckmeldungenItem instance from this instance that has specified key.
    /// </summary>
    /// <param name="belIDFa">Property value.</param>
    /// <param name="belIDWe">Property value.</param>
    /// <param name="belPosIDWe">Property value.</param>
    /// <param name="mandant">Property value.</param>
    public PpsFfRueckmeldungenItem FindItem(int belIDFa, int belIDWe, int belPosIDWe, short mandant) {
      // Works on the rows already loaded; nothing is fetched from the database.
      PredicatePropertyCollection e = new PredicatePropertyCollection();
      e.AddEquals("BelIDFa", belIDFa);
      e.AddEquals("BelIDWe", belIDWe);
      e.AddEquals("BelPosIDWe", belPosIDWe);
      // The client is matched too, so equal document values under another client do not match.
      e.AddEquals("Mandant", mandant);
      // The four values form the key, so FindFirst finds at most one loaded row, or none.
      return FindFirst(e);
    }
    #endregion // Public Instance FindItem method

  } // PpsFfRueckmeldungenSet

  #endregion // Entity Collection Class

}
