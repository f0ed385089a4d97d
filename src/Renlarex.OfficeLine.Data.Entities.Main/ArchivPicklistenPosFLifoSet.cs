/*
 * Holds a collection of archived FLifo rows and loads it through an IEntityAdapter, either for a
 * whole Mandant or for one pick-list position under one change number. Every static Fetch overload
 * ends in the one taking a QueryParameterList. FindItem searches a set that is already loaded, in
 * memory. ArchivPicklistenPosItem.GetRelatedArchivPicklistenPosFLifo uses the three-key Fetch to
 * load the FLifo rows of one position.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
  using System;
  using Renlarex.Core;
  using Renlarex.OfficeLine.Data;
  using Renlarex.Core.IO;
  using Renlarex.Core.ComponentModel;

  [global::System.Serializable()]
  public class ArchivPicklistenPosFLifoSet : EntitySet<ArchivPicklistenPosFLifoItem> 
  {
    #region Constructors
    
    public ArchivPicklistenPosFLifoSet() : base()
    {
    }
    #endregion /Constructors

    #region EntitySet<ArchivPicklistenPosFLifoItem> Implementation
    public override Type EntityType 
    {
      get { return typeof(ArchivPicklistenPosFLifoItem); }
    }
    #endregion /EntitySet<ArchivPicklistenPosFLifoItem> Implementation

    #region Public Static Methods
    public static ArchivPicklistenPosFLifoSet Fetch(
      IEntityAdapter adapter, 
      Int16 mandant) 
    {
      // Reads without the uncommitted snapshot.
      return ArchivPicklistenPosFLifoSet.Fetch(adapter, mandant, false);
    }

    public static ArchivPicklistenPosFLifoSet Fetch(
      IEntityAdapter adapter, 
      Int16 mandant, 
      bool uncommittedSnapshot) 
    {
      Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
	  parameters.UncommittedSnapshot = uncommittedSnapshot;
	   
      // The literal names here, in FindItem and in the three-key Fetch must match the item's
      // FieldID constants exactly, including the PickPosID spelling. Otherwise the filter would
      // name a field that the item does not use.
      parameters.AddClauseParameter("Mandant", mandant);

      return ArchivPicklistenPosFLifoSet.Fetch(adapter, parameters);
    }

    public static ArchivPicklistenPosFLifoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
    {
      return adapter.Fetch<ArchivPicklistenPosFLifoSet>(parameters);
    }

    public ArchivPicklistenPosFLifoItem FindItem(
      Int32 aenderungsNr, 
      Int32 pickPosID, 
      Int32 bestandsID, 
      Int16 mandant) 
    {
      // Matches the full four-part key, including BestandsID. FindFirst looks only at items
      // already in this set and never queries the store.
      PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection ();
      
      predicateProperties.AddEquals("AenderungsNr", aenderungsNr);
      predicateProperties.AddEquals("PickPosID", pickPosID);
      predicateProperties.AddEquals("BestandsID", bestandsID);
      predicateProperties.AddEquals("Mandant", mandant);

      return this.FindFirst(predicateProperties);
    }

    /// <summary>
    /// BestandsID is left out of the filter, so one call returns every FLifo row of the position.
    /// For example, AenderungsNr 3, PickPosID 17 and Mandant 1 yield all rows with those three
    /// values, whatever their BestandsID.
    /// </summary>
    public static new ArchivPicklistenPosFLifoSet Fetch(
      IEntityAdapter adapter,
      Int32 aenderungsNr,
      Int32 pickPosID,
      Int16 mandant,
      bool uncommittedSnapshot) 
    {
      Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
	  parameters.UncommittedSnapshot = uncommittedSnapshot;
	   
      parameters.AddClauseParameter("AenderungsNr", aenderungsNr);
      parameters.AddClauseParameter("PickPosID", pickPosID);
      parameters.AddClauseParameter("Mandant", mandant);

      return ArchivPicklistenPosFLifoSet.Fetch(adapter, parameters);
    }

    #endregion /Public Static Methods
  }
}
