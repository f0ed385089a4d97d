using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  #region class PpsRueckmeldungenSet

  /// <summary>
  /// This entity represents a collection of PpsRueckmeldungenItem objects
  /// </summary>
  [Serializable]
  public class PpsRueckmeldungenSet : EntitySet<PpsRueckmeldungenItem>
  {

  #region Type-specific members

    /// <summary>
    /// Default constructor
    /// </summary>
    public PpsRueckmeldungenSet() : base()
    {
    }

    /// <summary>
    /// The set holds PpsRueckmeldungenItem objects, the feedback records that the other record
    /// types refer to.
    /// </summary>
    public override Type EntityType
    {
      get { return typeof (PpsRueckmeldungenItem); }
    }
  #endregion

  #region Static Fetching methods

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenSet Fetch(IEntityAdapter adapter, Int16 mandant)
   {
     // Defaults to committed data.
     return Fetch(adapter, mandant, false);
   }

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
   {
     QueryParameterList parameters = new QueryParameterList();
     parameters.UncommittedSnapshot = uncommittedSnapshot;
     // Filters by client only, so a large client loads all of its feedback records at once.
     parameters.AddClauseParameter("Mandant", mandant);
     return Fetch(adapter, parameters);
   }

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
   {
     // Passes the parameters through unchanged, so the caller's filter and snapshot apply as
     // given.
     return adapter.Fetch<PpsRueckmeldungenSet>(parameters);
   }
  #endregion

   #region Find methods

   /// <summary>
   /// Finds a PpsRueckmeldungenItem in this set by its key fields
   /// </summary>
   public PpsRueckmeldungenItem FindItem(int rueckmeldungID, int batchID, Int16 mandant)
   {
     // Searches only the items already loaded in this set; the key here has just three fields.
     PredicatePropertyCollection predicate = new PredicatePropertyCollection();
     predicate.AddEquals(PpsRueckmeldungenItem.RueckmeldungIDFieldID, rueckmeldungID);
     predicate.AddEquals(PpsRueckmeldungenItem.BatchIDFieldID, batchID);
     predicate.AddEquals(PpsRueckmeldungenItem.MandantFieldID, mandant);
     // Returns the first item whose feedback id, batch and client all match.
     return this.FindFirst(predicate);
   }
   #endregion
  }
  #endregion
}
