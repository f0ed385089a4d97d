/*
 * Holds a collection of archived charge rows and loads it through an IEntityAdapter, either for a
 * whole Mandant or for one pick-list position under one change number. Every static Fetch overload
 * ends in the one taking a QueryParameterList, which calls adapter.Fetch for this set type.
 * FindItem then searches a set that is already loaded, in memory and without a query.
 * ArchivPicklistenPosItem.GetRelatedArchivPicklistenPosChargen uses the three-key Fetch to load
 * the charges of one position.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
  using System;
  using Renlarex.Core;
  using Renlarex.OfficeLine.Data;
  using Renlarex.Core.IO;
  using Renlarex.Core.ComponentModel;

  [global::System.Serializable()]
  public class ArchivPicklistenPosChargenSet : EntitySet<ArchivPicklistenPosChargenItem> 
  {
    #region Constructors
    
    public ArchivPicklistenPosChargenSet() : base()
    {
    }
    #endregion /Constructors

    #region EntitySet<ArchivPicklistenPosChargenItem> Implementation
    public override Type EntityType 
    {
      get { return typeof(ArchivPicklistenPosChargenItem); }
    }
    #endregion /EntitySet<ArchivPicklistenPosChargenItem> Implementation

    #region Public Static Methods
    public static ArchivPicklistenPosChargenSet Fetch(
      IEntityAdapter adapter, 
      Int16 mandant) 
    {
      // Reads without the uncommitted snapshot.
      return ArchivPicklistenPosChargenSet.Fetch(adapter, mandant, false);
    }

    public static ArchivPicklistenPosChargenSet Fetch(
      IEntityAdapter adapter, 
      Int16 mandant, 
      bool uncommittedSnapshot) 
    {
      Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
	  parameters.UncommittedSnapshot = uncommittedSnapshot;
	   
      // The literal field names here, in FindItem and in the three-key Fetch must stay equal to
      // the item's FieldID constants. Otherwise the filter would name a field that the item does
      // not use.
      parameters.AddClauseParameter("Mandant", mandant);

      return ArchivPicklistenPosChargenSet.Fetch(adapter, parameters);
    }

    public static ArchivPicklistenPosChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
    {
      return adapter.Fetch<ArchivPicklistenPosChargenSet>(parameters);
    }

    public ArchivPicklistenPosChargenItem FindItem(
      Int32 aenderungsNr, 
      Int32 pickPosId, 
      String charge, 
      Int16 mandant) 
    {
      // Matches all four key values, including Charge. FindFirst searches only the items already
      // loaded, so a row that was never fetched into this set is not found.
      PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection ();
      
      predicateProperties.AddEquals("AenderungsNr", aenderungsNr);
      predicateProperties.AddEquals("PickPosId", pickPosId);
      predicateProperties.AddEquals("Charge", charge);
      predicateProperties.AddEquals("Mandant", mandant);

      return this.FindFirst(predicateProperties);
    }

    /// <summary>
    /// Charge is left out of the filter, so one call returns every charge row of the position. For
    /// example, AenderungsNr 3, PickPosId 17 and Mandant 1 yield all rows that carry those three
    /// values.
    /// </summary>
    public static new ArchivPicklistenPosChargenSet Fetch(
      IEntityAdapter adapter,
      Int32 aenderungsNr,
      Int32 pickPosId,
      Int16 mandant,
      bool uncommittedSnapshot) 
    {
      Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
	  parameters.UncommittedSnapshot = uncommittedSnapshot;
	   
      parameters.AddClauseParameter("AenderungsNr", aenderungsNr);
      parameters.AddClauseParameter("PickPosId", pickPosId);
      parameters.AddClauseParameter("Mandant", mandant);

      return ArchivPicklistenPosChargenSet.Fetch(adapter, parameters);
    }

    #endregion /Public Static Methods
  }
}
