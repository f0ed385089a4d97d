using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  #region class PpsRueckmeldungenSerienNrSet

  /// <summary>
  /// This entity represents a collection of PpsRueckmeldungenSerienNrItem objects
  /// </summary>
  [Serializable]
  public class PpsRueckmeldungenSerienNrSet : EntitySet<PpsRueckmeldungenSerienNrItem>
  {

  #region Type-specific members

    /// <summary>
    /// Default constructor
    /// </summary>
    public PpsRueckmeldungenSerienNrSet() : base()
    {
    }

    /// <summary>
    /// Names the item type that the adapter fills this set with.
    /// </summary>
    public override Type EntityType
    {
      get { return typeof (PpsRueckmeldungenSerienNrItem); }
    }
  #endregion

  #region Static Fetching methods

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant)
   {
     // Defaults to committed data.
     return Fetch(adapter, mandant, false);
   }

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
   {
     QueryParameterList parameters = new QueryParameterList();
     parameters.UncommittedSnapshot = uncommittedSnapshot;
     // Filters by client only, so the set holds every serial number row of that client.
     parameters.AddClauseParameter("Mandant", mandant);
     return Fetch(adapter, parameters);
   }

   /// <summary>
   /// Static method to Fetch an set of objects given the parameters and the entity adapter to use.
   /// </summary>
   public static PpsRueckmeldungenSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
   {
     // Passes the parameters through unchanged, so the caller's filter and snapshot apply as
     // given.
     return adapter.Fetch<PpsRueckmeldungenSerienNrSet>(parameters);
   }
  #endregion

   #region Find methods

   /// <summary>
   /// Finds a PpsRueckmeldungenSerienNrItem in this set by its key fields
   /// </summary>
   public PpsRueckmeldungenSerienNrItem FindItem(int rueckmeldungID, int batchID, string seriennummer, Int16 mandant, int platzID, Int16 splitIndex)
   {
     // Searches only the items already loaded in this set; it does not query the database.
     PredicatePropertyCollection predicate = new PredicatePropertyCollection();
     predicate.AddEquals(PpsRueckmeldungenSerienNrItem.RueckmeldungIDFieldID, rueckmeldungID);
     predicate.AddEquals(PpsRueckmeldungenSerienNrItem.BatchIDFieldID, batchID);
     predicate.AddEquals(PpsRueckmeldungenSerienNrItem.SeriennummerFieldID, seriennummer);
     predicate.AddEquals(PpsRueckmeldungenSerienNrItem.MandantFieldID, mandant);
     predicate.AddEquals(PpsRueckmeldungenSerienNrItem.PlatzIDFieldID, platzID);
     predicate.AddEquals(PpsRueckmeldungenSerienNrItem.SplitIndexFieldID, splitIndex);
     // Returns the first item matching all six key fields, the serial number included.
     return this.FindFirst(predicate);
   }
   #endregion
  }
  #endregion
}
