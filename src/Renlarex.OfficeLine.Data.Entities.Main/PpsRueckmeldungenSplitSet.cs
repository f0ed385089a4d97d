using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  #region class PpsRueckmeldungenSplitSet

  /// <summary>
  /// This entity represents a collection of PpsRueckmeldungenSplitItem objects
  /// </summary>
  [Serializable]
  public class PpsRueckmeldungenSplitSet : EntitySet<PpsRueckmeldungenSplitItem>
  {

  #region Type-specific members

    /// <summary>
    /// Default constructor
    /// </summary>
    public PpsRueckmeldungenSplitSet() : base()
    {
    }

    /// <summary>
    /// Names the item type that the adapter fills this set with.
    /// </summary>
    public override Type EntityType
    {
      get { return typeof (PpsRueckmeldungenSplitItem); }
    }
  #endregion

  #region Static Fetching methods

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenSplitSet Fetch(IEntityAdapter adapter, Int16 mandant)
   {
     // Defaults to committed data.
     return Fetch(adapter, mandant, false);
   }

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenSplitSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
   {
     QueryParameterList parameters = new QueryParameterList();
     parameters.UncommittedSnapshot = uncommittedSnapshot;
     // Filters by client only, so every split row of that client is loaded.
     parameters.AddClauseParameter("Mandant", mandant);
     return Fetch(adapter, parameters);
   }

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenSplitSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
   {
     // Passes the parameters through unchanged, so the caller's filter and snapshot apply as
     // given.
     return adapter.Fetch<PpsRueckmeldungenSplitSet>(parameters);
   }
  #endregion

   #region Find methods

   /// <summary>
   /// Finds a PpsRueckmeldungenSplitItem in this set by its key fields
   /// </summary>
   public PpsRueckmeldungenSplitItem FindItem(int rueckmeldungsID, int batchID, Int16 splitIndex, string artikelnummer, Int16 mandant)
   {
     // Searches only the items already loaded in this set; it does not query the database.
     PredicatePropertyCollection predicate = new PredicatePropertyCollection();
     predicate.AddEquals(PpsRueckmeldungenSplitItem.RueckmeldungsIDFieldID, rueckmeldungsID);
     predicate.AddEquals(PpsRueckmeldungenSplitItem.BatchIDFieldID, batchID);
     predicate.AddEquals(PpsRueckmeldungenSplitItem.SplitIndexFieldID, splitIndex);
     predicate.AddEquals(PpsRueckmeldungenSplitItem.ArtikelnummerFieldID, artikelnummer);
     predicate.AddEquals(PpsRueckmeldungenSplitItem.MandantFieldID, mandant);
     // Returns the first item matching all five key fields.
     return this.FindFirst(predicate);
   }
   #endregion
  }
  #endregion
}
