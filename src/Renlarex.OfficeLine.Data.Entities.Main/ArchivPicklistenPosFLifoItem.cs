/*
 * Holds one archived FLifo stock-withdrawal row of a pick-list position as a field-keyed entity
 * record, with static helpers that create, load and delete it through an IEntityAdapter. Each
 * property goes through a typed base getter or the base indexer, keyed by a field ID constant.
 * AenderungsNr, PickPosID, BestandsID and Mandant form the key used by the keyed constructor,
 * Create, Fetch and Delete. Most data fields come in pairs: a settable property and a read-only,
 * hidden Value twin that reads the same field through a non-nullable getter. Both keyed Fetch
 * overloads funnel into the overload that takes a QueryParameterList.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
  using System;
  using System.ComponentModel;
  using Renlarex.Core;
  using Renlarex.Core.IO;
  using Renlarex.Core.ComponentModel;
  using Renlarex.OfficeLine.Data;


  [Serializable()]
  public class ArchivPicklistenPosFLifoItem : EntityItem
  {
    #region Field IDs

    /// <summary>
    /// These constants name the stored fields for the properties and the query clauses. PickPosID
    /// is spelled with a capital D here, unlike the charge item, and the FLifo set's literal
    /// filters use the same spelling.
    /// </summary>
    public const String AenderungsNrFieldID = "AenderungsNr";
    public const String PickPosIDFieldID = "PickPosID";
    public const String BestandsIDFieldID = "BestandsID";
    public const String MandantFieldID = "Mandant";
    public const String EntnahmemengeLMEFieldID = "EntnahmemengeLME";
    public const String EinzelpreisFieldID = "Einzelpreis";
    public const String ZugangskennungFieldID = "Zugangskennung";
    public const String EingangsdatumFieldID = "Eingangsdatum";
    public const String TimestampFieldID = "Timestamp";

    #endregion /Field IDs

    #region Constructors
    
    public ArchivPicklistenPosFLifoItem() : base()
    {
    }

    /// <summary>
    /// BestandsID is part of the key, so one position can own several rows that differ only in this
    /// value.
    /// </summary>
    public ArchivPicklistenPosFLifoItem(
      Int32 aenderungsNr,
      Int32 pickPosID,
      Int32 bestandsID,
      Int16 mandant) : this()
    {
      // Each assignment goes through a property setter and is therefore stored under its field ID.
      this.AenderungsNr = aenderungsNr;
      this.PickPosID = pickPosID;
      this.BestandsID = bestandsID;
      this.Mandant = mandant;
    }

    public ArchivPicklistenPosFLifoItem(ArchivPicklistenPosFLifoItem source) : this()
    {
      // The parameterless constructor runs first, then the base Clone takes its data from the
      // source item.
      base.Clone(source);
    }

    #endregion /Constructors

    #region Public Properties

    public Int32 AenderungsNr
    {
      get { return base.GetInt32(ArchivPicklistenPosFLifoItem.AenderungsNrFieldID); }
      set { this[ArchivPicklistenPosFLifoItem.AenderungsNrFieldID] = value; }
    }

    public Int32 PickPosID
    {
      get { return base.GetInt32(ArchivPicklistenPosFLifoItem.PickPosIDFieldID); }
      set { this[ArchivPicklistenPosFLifoItem.PickPosIDFieldID] = value; }
    }

    public Int32 BestandsID
    {
      get { return base.GetInt32(ArchivPicklistenPosFLifoItem.BestandsIDFieldID); }
      set { this[ArchivPicklistenPosFLifoItem.BestandsIDFieldID] = value; }
    }


    public Int16 Mandant
    {
      get { return base.GetInt16(ArchivPicklistenPosFLifoItem.MandantFieldID); }
      set { this[ArchivPicklistenPosFLifoItem.MandantFieldID] = value; }
    }

    /// <summary>
    /// This is a nullable read of the field. EntnahmemengeLMEValue below reads the same field with
    /// GetDecimal and has no setter.
    /// </summary>
    public System.Decimal? EntnahmemengeLME
    {
      get { return base.GetNullableDecimal(ArchivPicklistenPosFLifoItem.EntnahmemengeLMEFieldID); }
      set { this[ArchivPicklistenPosFLifoItem.EntnahmemengeLMEFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Decimal EntnahmemengeLMEValue
    {
      get { return base.GetDecimal(ArchivPicklistenPosFLifoItem.EntnahmemengeLMEFieldID); }
    }
    
    /// <summary>
    /// Einzelpreis follows the same pair pattern. EinzelpreisValue reads the same field with the
    /// non-nullable getter.
    /// </summary>
    public System.Decimal? Einzelpreis
    {
      get { return base.GetNullableDecimal(ArchivPicklistenPosFLifoItem.EinzelpreisFieldID); }
      set { this[ArchivPicklistenPosFLifoItem.EinzelpreisFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Decimal EinzelpreisValue
    {
      get { return base.GetDecimal(ArchivPicklistenPosFLifoItem.EinzelpreisFieldID); }
    }
    
    /// <summary>
    /// Reads the field with GetNullableString, while ZugangskennungValue reads the same field with
    /// GetString. Each caller picks whichever getter it needs.
    /// </summary>
    public System.String Zugangskennung
    {
      get { return base.GetNullableString(ArchivPicklistenPosFLifoItem.ZugangskennungFieldID); }
      set { this[ArchivPicklistenPosFLifoItem.ZugangskennungFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.String ZugangskennungValue
    {
      get { return base.GetString(ArchivPicklistenPosFLifoItem.ZugangskennungFieldID); }
    }
    
    /// <summary>
    /// This is a nullable date. EingangsdatumValue reads the same field with GetDateTime.
    /// </summary>
    public System.DateTime? Eingangsdatum
    {
      get { return base.GetNullableDateTime(ArchivPicklistenPosFLifoItem.EingangsdatumFieldID); }
      set { this[ArchivPicklistenPosFLifoItem.EingangsdatumFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.DateTime EingangsdatumValue
    {
      get { return base.GetDateTime(ArchivPicklistenPosFLifoItem.EingangsdatumFieldID); }
    }

    /// <summary>
    /// Timestamp is hidden from data binding and property grids but stays settable, so it is read
    /// and written as raw bytes like the other fields.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Byte[] Timestamp
    {
      get { return base.GetBytes(ArchivPicklistenPosFLifoItem.TimestampFieldID); }
      set { this[ArchivPicklistenPosFLifoItem.TimestampFieldID] = value; }
    }

    #endregion /Public Properties

    #region EntityItem Implemenation
    
    public override Type EntityType
    {
      get { return typeof(ArchivPicklistenPosFLifoItem); }
    }

    #endregion /EntityItem Implemenation

    #region Public Static Methods
    public static ArchivPicklistenPosFLifoItem Create(
      IEntityAdapter adapter,
      Int32 aenderungsNr,
      Int32 pickPosID,
      Int32 bestandsID,
      Int16 mandant) 
    {
      // Only the key is set, and the adapter is attached through the initializer. No store access
      // happens here.
      return new ArchivPicklistenPosFLifoItem(aenderungsNr, pickPosID, bestandsID, mandant) { Adapter = adapter };
    }
    
    public static new ArchivPicklistenPosFLifoItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 pickPosID, Int32 bestandsID, Int16 mandant) 
    {
      // Reads without the uncommitted snapshot.
      return ArchivPicklistenPosFLifoItem.Fetch(adapter, aenderungsNr, pickPosID, bestandsID, mandant, false);
    }

    public static new ArchivPicklistenPosFLifoItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 pickPosID, Int32 bestandsID, Int16 mandant, bool uncommittedSnapshot) 
    {
      QueryParameterList parameters = new QueryParameterList();
	  // The flag is set before the four key clauses are added, and each clause uses its FieldID
	  // constant.
	  parameters.UncommittedSnapshot = uncommittedSnapshot;

      parameters.AddClauseParameter(ArchivPicklistenPosFLifoItem.AenderungsNrFieldID, aenderungsNr);
      parameters.AddClauseParameter(ArchivPicklistenPosFLifoItem.PickPosIDFieldID, pickPosID);
      parameters.AddClauseParameter(ArchivPicklistenPosFLifoItem.BestandsIDFieldID, bestandsID);
      parameters.AddClauseParameter(ArchivPicklistenPosFLifoItem.MandantFieldID, mandant);

      return ArchivPicklistenPosFLifoItem.Fetch(adapter, parameters);
    }

    public static ArchivPicklistenPosFLifoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
    {
      // Both keyed overloads end here, in a typed call to adapter.Fetch.
      return adapter.Fetch<ArchivPicklistenPosFLifoItem>(parameters);
    }

    
    public static Boolean Delete(
      IEntityAdapter adapter,
      Int32 aenderungsNr,
      Int32 pickPosID,
      Int32 bestandsID,
      Int16 mandant) 
    {
      // The item gets only the key and no Adapter, and it exists only to identify the row for
      // TryDelete. Any failure comes back as false, without a reason.
      ArchivPicklistenPosFLifoItem item = new ArchivPicklistenPosFLifoItem(aenderungsNr, pickPosID, bestandsID, mandant);
      return adapter.TryDelete(item).IsSucceeded;
    }

    #endregion /Public Static Methods

    #region AbstractEntity Implementation
    /// <summary>
    /// Left empty because this item has no child sets to keep in step.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }
    #endregion /AbstractEntity Implementation
  }
}
