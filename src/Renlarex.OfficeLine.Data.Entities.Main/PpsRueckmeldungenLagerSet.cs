using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  #region class PpsRueckmeldungenLagerSet

  /// <summary>
  /// This entity represents a collection of PpsRueckmeldungenLagerItem objects
  /// </summary>
  [Serializable]
  public class PpsRueckmeldungenLagerSet : EntitySet<PpsRueckmeldungenLagerItem>
  {

  #region Type-specific members

    /// <summary>
    /// Default constructor
    /// </summary>
    public PpsRueckmeldungenLagerSet() : base()
    {
    }

    /// <summary>
    /// Names the item type that the adapter fills this set with.
    /// </summary>
    public override Type EntityType
    {
      get { return typeof (PpsRueckmeldungenLagerItem); }
    }
  #endregion

  #region Static Fetching methods

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenLagerSet Fetch(IEntityAdapter adapter, Int16 mandant)
   {
     // Defaults to committed data.
     return Fetch(adapter, mandant, false);
   }

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenLagerSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
   {
     QueryParameterList parameters = new QueryParameterList();
     parameters.UncommittedSnapshot = uncommittedSnapshot;
     // Filters by client only, so every row of that client is loaded into one set.
     parameters.AddClauseParameter("Mandant", mandant);
     return Fetch(adapter, parameters);
   }

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenLagerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
   {
     // With custom parameters the caller decides the filter and snapshot; no client clause is
     // added here.
     return adapter.Fetch<PpsRueckmeldungenLagerSet>(parameters);
   }
  #endregion

   #region Find methods

   /// <summary>
   /// Finds a PpsRueckmeldungenLagerItem in this set by its key fields
   /// </summary>
   public PpsRueckmeldungenLagerItem FindItem(int rueckmeldungID, int batchID, int platzID, Int16 mandant, Int16 splitIndex)
   {
     // Searches only the items already loaded in this set; it does not query the database.
     PredicatePropertyCollection predicate = new PredicatePropertyCollection();
     predicate.AddEquals(PpsRueckmeldungenLagerItem.RueckmeldungIDFieldID, rueckmeldungID);
     predicate.AddEquals(PpsRueckmeldungenLagerItem.BatchIDFieldID, batchID);
     predicate.AddEquals(PpsRueckmeldungenLagerItem.PlatzIDFieldID, platzID);
     predicate.AddEquals(PpsRueckmeldungenLagerItem.MandantFieldID, mandant);
     predicate.AddEquals(PpsRueckmeldungenLagerItem.SplitIndexFieldID, splitIndex);
     // Returns the first item whose five key fields are all equal to the given values.
     return this.FindFirst(predicate);
   }
   #endregion
  }
  #endregion
}
