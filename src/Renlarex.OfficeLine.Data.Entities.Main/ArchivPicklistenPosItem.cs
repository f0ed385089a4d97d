/*
 * Holds one archived pick-list position as a field-keyed entity record and acts as the parent of
 * three row sets: charges, FLifo rows and ArchivPicklistenPosSerienNr rows. AenderungsNr,
 * PickPosID and Mandant form its key, and each child set is loaded with exactly these three
 * values. Each Related property fetches its set on first access through the matching GetRelated
 * method, links it to this item and caches it in Container under a string key.
 * UpdateConstrainedData copies the parent key into a child item so that the child matches this
 * position. Static Create, Fetch and Delete work through an IEntityAdapter as in the child
 * classes.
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
  public class ArchivPicklistenPosItem : EntityItem
  {
    #region Field IDs

    /// <summary>
    /// These constants are used by the getters, the indexer and the keyed Fetch. The first three
    /// name the key that the child sets are filtered on.
    /// </summary>
    public const String AenderungsNrFieldID = "AenderungsNr";
    public const String PickPosIDFieldID = "PickPosID";
    public const String MandantFieldID = "Mandant";
    public const String PickIDFieldID = "PickID";
    public const String BelPosIDFieldID = "BelPosID";
    public const String BelPosStIDFieldID = "BelPosStID";
    public const String ArtikelnummerFieldID = "Artikelnummer";
    public const String AuspraegungIDFieldID = "AuspraegungID";
    public const String PlatzIDFieldID = "PlatzID";
    public const String PickdatumFieldID = "Pickdatum";
    public const String METypFieldID = "METyp";
    public const String MengeBasisFieldID = "MengeBasis";
    public const String MengeLagerFieldID = "MengeLager";
    public const String MengeVKFieldID = "MengeVK";
    public const String MengeneinheitFieldID = "Mengeneinheit";
    public const String VorIDFieldID = "VorID";
    public const String BelegnummerFieldID = "Belegnummer";
    public const String BelegjahrFieldID = "Belegjahr";
    public const String A0EmpfaengerFieldID = "A0Empfaenger";
    public const String A0MatchcodeFieldID = "A0Matchcode";
    public const String LieferwocheFieldID = "Lieferwoche";
    public const String LieferterminFieldID = "Liefertermin";
    public const String BestelltFieldID = "Bestellt";
    public const String GGBestelltFieldID = "GGBestellt";
    public const String GGGeliefertFieldID = "GGGeliefert";
    public const String GGBerechnetFieldID = "GGBerechnet";
    public const String LagerarbeiterFieldID = "Lagerarbeiter";
    public const String MatchcodeLagerarbeiterFieldID = "MatchcodeLagerarbeiter";
    public const String TimestampFieldID = "Timestamp";

    #endregion /Field IDs

    #region Constructors
    
    public ArchivPicklistenPosItem() : base()
    {
    }

    /// <summary>
    /// The key has three parts. The child rows add Charge, BestandsID or their own extra part on
    /// top of these three.
    /// </summary>
    public ArchivPicklistenPosItem(
      Int32 aenderungsNr,
      Int32 pickPosID,
      Int16 mandant) : this()
    {
      // Each assignment goes through a property setter and is therefore stored under its field ID.
      this.AenderungsNr = aenderungsNr;
      this.PickPosID = pickPosID;
      this.Mandant = mandant;
    }

    public ArchivPicklistenPosItem(ArchivPicklistenPosItem source) : this()
    {
      // The parameterless constructor runs first, then the base Clone takes its data from the
      // source item.
      base.Clone(source);
    }

    #endregion /Constructors

    #region Public Properties

    public Int32 AenderungsNr
    {
      get { return base.GetInt32(ArchivPicklistenPosItem.AenderungsNrFieldID); }
      set { this[ArchivPicklistenPosItem.AenderungsNrFieldID] = value; }
    }

    public Int32 PickPosID
    {
      get { return base.GetInt32(ArchivPicklistenPosItem.PickPosIDFieldID); }
      set { this[ArchivPicklistenPosItem.PickPosIDFieldID] = value; }
    }


    public Int16 Mandant
    {
      get { return base.GetInt16(ArchivPicklistenPosItem.MandantFieldID); }
      set { this[ArchivPicklistenPosItem.MandantFieldID] = value; }
    }


    public Int32 PickID
    {
      get { return base.GetInt32(ArchivPicklistenPosItem.PickIDFieldID); }
      set { this[ArchivPicklistenPosItem.PickIDFieldID] = value; }
    }

    public Int32 BelPosID
    {
      get { return base.GetInt32(ArchivPicklistenPosItem.BelPosIDFieldID); }
      set { this[ArchivPicklistenPosItem.BelPosIDFieldID] = value; }
    }

    /// <summary>
    /// BelPosStID is nullable. BelPosStIDValue below reads the same field with the non-nullable
    /// GetInt32 and has no setter. The same pair pattern repeats for the other nullable fields.
    /// </summary>
    public System.Int32? BelPosStID
    {
      get { return base.GetNullableInt32(ArchivPicklistenPosItem.BelPosStIDFieldID); }
      set { this[ArchivPicklistenPosItem.BelPosStIDFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Int32 BelPosStIDValue
    {
      get { return base.GetInt32(ArchivPicklistenPosItem.BelPosStIDFieldID); }
    }
    
    public System.String Artikelnummer
    {
      get { return base.GetString(ArchivPicklistenPosItem.ArtikelnummerFieldID); }
      set { this[ArchivPicklistenPosItem.ArtikelnummerFieldID] = value; }
    }

    public System.Int32? AuspraegungID
    {
      get { return base.GetNullableInt32(ArchivPicklistenPosItem.AuspraegungIDFieldID); }
      set { this[ArchivPicklistenPosItem.AuspraegungIDFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Int32 AuspraegungIDValue
    {
      get { return base.GetInt32(ArchivPicklistenPosItem.AuspraegungIDFieldID); }
    }

    public System.Int32? PlatzID
    {
      get { return base.GetNullableInt32(ArchivPicklistenPosItem.PlatzIDFieldID); }
      set { this[ArchivPicklistenPosItem.PlatzIDFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Int32 PlatzIDValue
    {
      get { return base.GetInt32(ArchivPicklistenPosItem.PlatzIDFieldID); }
    }
    
    public System.DateTime? Pickdatum
    {
      get { return base.GetNullableDateTime(ArchivPicklistenPosItem.PickdatumFieldID); }
      set { this[ArchivPicklistenPosItem.PickdatumFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.DateTime PickdatumValue
    {
      get { return base.GetDateTime(ArchivPicklistenPosItem.PickdatumFieldID); }
    }
    
    /// <summary>
    /// METyp is read with the non-nullable GetInt16 and has no Value twin.
    /// </summary>
    public System.Int16 METyp
    {
      get { return base.GetInt16(ArchivPicklistenPosItem.METypFieldID); }
      set { this[ArchivPicklistenPosItem.METypFieldID] = value; }
    }

    /// <summary>
    /// Unlike the charge item, MengeBasis is a plain decimal here with no nullable variant and no
    /// Value twin.
    /// </summary>
    public System.Decimal MengeBasis
    {
      get { return base.GetDecimal(ArchivPicklistenPosItem.MengeBasisFieldID); }
      set { this[ArchivPicklistenPosItem.MengeBasisFieldID] = value; }
    }

    public System.Decimal? MengeLager
    {
      get { return base.GetNullableDecimal(ArchivPicklistenPosItem.MengeLagerFieldID); }
      set { this[ArchivPicklistenPosItem.MengeLagerFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Decimal MengeLagerValue
    {
      get { return base.GetDecimal(ArchivPicklistenPosItem.MengeLagerFieldID); }
    }
    
    public System.Decimal? MengeVK
    {
      get { return base.GetNullableDecimal(ArchivPicklistenPosItem.MengeVKFieldID); }
      set { this[ArchivPicklistenPosItem.MengeVKFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Decimal MengeVKValue
    {
      get { return base.GetDecimal(ArchivPicklistenPosItem.MengeVKFieldID); }
    }
    
    /// <summary>
    /// Mengeneinheit and A0Empfaenger use GetString directly and have no Value twins. A0Matchcode,
    /// Lagerarbeiter and MatchcodeLagerarbeiter use GetNullableString, with a GetString twin.
    /// </summary>
    public System.String Mengeneinheit
    {
      get { return base.GetString(ArchivPicklistenPosItem.MengeneinheitFieldID); }
      set { this[ArchivPicklistenPosItem.MengeneinheitFieldID] = value; }
    }

    public System.Int32? VorID
    {
      get { return base.GetNullableInt32(ArchivPicklistenPosItem.VorIDFieldID); }
      set { this[ArchivPicklistenPosItem.VorIDFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Int32 VorIDValue
    {
      get { return base.GetInt32(ArchivPicklistenPosItem.VorIDFieldID); }
    }

    /// <summary>
    /// Belegnummer and Belegjahr are non-nullable and are read straight with GetInt32 and GetInt16.
    /// </summary>
    public System.Int32 Belegnummer
    {
      get { return base.GetInt32(ArchivPicklistenPosItem.BelegnummerFieldID); }
      set { this[ArchivPicklistenPosItem.BelegnummerFieldID] = value; }
    }

    public System.Int16 Belegjahr
    {
      get { return base.GetInt16(ArchivPicklistenPosItem.BelegjahrFieldID); }
      set { this[ArchivPicklistenPosItem.BelegjahrFieldID] = value; }
    }
    
    public System.String A0Empfaenger
    {
      get { return base.GetString(ArchivPicklistenPosItem.A0EmpfaengerFieldID); }
      set { this[ArchivPicklistenPosItem.A0EmpfaengerFieldID] = value; }
    }

    public System.String A0Matchcode
    {
      get { return base.GetNullableString(ArchivPicklistenPosItem.A0MatchcodeFieldID); }
      set { this[ArchivPicklistenPosItem.A0MatchcodeFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.String A0MatchcodeValue
    {
      get { return base.GetString(ArchivPicklistenPosItem.A0MatchcodeFieldID); }
    }
    
    public System.Int32? Lieferwoche
    {
      get { return base.GetNullableInt32(ArchivPicklistenPosItem.LieferwocheFieldID); }
      set { this[ArchivPicklistenPosItem.LieferwocheFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Int32 LieferwocheValue
    {
      get { return base.GetInt32(ArchivPicklistenPosItem.LieferwocheFieldID); }
    }
    
    public System.DateTime? Liefertermin
    {
      get { return base.GetNullableDateTime(ArchivPicklistenPosItem.LieferterminFieldID); }
      set { this[ArchivPicklistenPosItem.LieferterminFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.DateTime LieferterminValue
    {
      get { return base.GetDateTime(ArchivPicklistenPosItem.LieferterminFieldID); }
    }
    
    public System.Decimal? Bestellt
    {
      get { return base.GetNullableDecimal(ArchivPicklistenPosItem.BestelltFieldID); }
      set { this[ArchivPicklistenPosItem.BestelltFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Decimal BestelltValue
    {
      get { return base.GetDecimal(ArchivPicklistenPosItem.BestelltFieldID); }
    }
    
    public System.Decimal? GGBestellt
    {
      get { return base.GetNullableDecimal(ArchivPicklistenPosItem.GGBestelltFieldID); }
      set { this[ArchivPicklistenPosItem.GGBestelltFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Decimal GGBestelltValue
    {
      get { return base.GetDecimal(ArchivPicklistenPosItem.GGBestelltFieldID); }
    }
    
    public System.Decimal? GGGeliefert
    {
      get { return base.GetNullableDecimal(ArchivPicklistenPosItem.GGGeliefertFieldID); }
      set { this[ArchivPicklistenPosItem.GGGeliefertFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Decimal GGGeliefertValue
    {
      get { return base.GetDecimal(ArchivPicklistenPosItem.GGGeliefertFieldID); }
    }
    
    public System.Decimal? GGBerechnet
    {
      get { return base.GetNullableDecimal(ArchivPicklistenPosItem.GGBerechnetFieldID); }
      set { this[ArchivPicklistenPosItem.GGBerechnetFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Decimal GGBerechnetValue
    {
      get { return base.GetDecimal(ArchivPicklistenPosItem.GGBerechnetFieldID); }
    }
    
    public System.String Lagerarbeiter
    {
      get { return base.GetNullableString(ArchivPicklistenPosItem.LagerarbeiterFieldID); }
      set { this[ArchivPicklistenPosItem.LagerarbeiterFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.String LagerarbeiterValue
    {
      get { return base.GetString(ArchivPicklistenPosItem.LagerarbeiterFieldID); }
    }
    
    public System.String MatchcodeLagerarbeiter
    {
      get { return base.GetNullableString(ArchivPicklistenPosItem.MatchcodeLagerarbeiterFieldID); }
      set { this[ArchivPicklistenPosItem.MatchcodeLagerarbeiterFieldID] = value; }
    }

    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.String MatchcodeLagerarbeiterValue
    {
      get { return base.GetString(ArchivPicklistenPosItem.MatchcodeLagerarbeiterFieldID); }
    }

    /// <summary>
    /// Timestamp is hidden from data binding and property grids but stays settable as raw bytes.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public System.Byte[] Timestamp
    {
      get { return base.GetBytes(ArchivPicklistenPosItem.TimestampFieldID); }
      set { this[ArchivPicklistenPosItem.TimestampFieldID] = value; }
    }

    #endregion /Public Properties

    #region EntityItem Implemenation
    
    public override Type EntityType
    {
      get { return typeof(ArchivPicklistenPosItem); }
    }

    /// <summary>
    /// On first access the set is fetched, linked to this item through Parent and registered in
    /// Container. Later accesses get that registered instance back from GetChild and do not fetch
    /// again.
    /// </summary>
    [TypeContained(typeof(ArchivPicklistenPosChargenItem))]
    public ArchivPicklistenPosChargenSet RelatedArchivPicklistenPosChargen
    {
      get 
      { 
        // The same string key must be used here and in AddChild. If the two differ, GetChild
        // misses and every access fetches and adds a new set.
        ArchivPicklistenPosChargenSet _set = (ArchivPicklistenPosChargenSet)this.Container.GetChild("RelatedArchivPicklistenPosChargen");
        
        if(_set == null) 
        { 
          _set = this.GetRelatedArchivPicklistenPosChargen();
          // Parent links the loaded set back to this position before it is cached.
          _set.Parent = this;
          this.Container.AddChild("RelatedArchivPicklistenPosChargen", _set);
        }

        return _set;
      }
    }

    /// <summary>
    /// This property caches the FLifo set in the same way, under its own key.
    /// </summary>
    [TypeContained(typeof(ArchivPicklistenPosFLifoItem))]
    public ArchivPicklistenPosFLifoSet RelatedArchivPicklistenPosFLifo
    {
      get 
      { 
        ArchivPicklistenPosFLifoSet _set = (ArchivPicklistenPosFLifoSet)this.Container.GetChild("RelatedArchivPicklistenPosFLifo");
        
        if(_set == null) 
        { 
          _set = this.GetRelatedArchivPicklistenPosFLifo();
          _set.Parent = this;
          this.Container.AddChild("RelatedArchivPicklistenPosFLifo", _set);
        }

        return _set;
      }
    }

    /// <summary>
    /// This property caches the ArchivPicklistenPosSerienNr set in the same way, under its own key.
    /// </summary>
    [TypeContained(typeof(ArchivPicklistenPosSerienNrItem))]
    public ArchivPicklistenPosSerienNrSet RelatedArchivPicklistenPosSerienNr
    {
      get 
      { 
        ArchivPicklistenPosSerienNrSet _set = (ArchivPicklistenPosSerienNrSet)this.Container.GetChild("RelatedArchivPicklistenPosSerienNr");
        
        if(_set == null) 
        { 
          _set = this.GetRelatedArchivPicklistenPosSerienNr();
          _set.Parent = this;
          this.Container.AddChild("RelatedArchivPicklistenPosSerienNr", _set);
        }

        return _set;
      }
    }

    #endregion /EntityItem Implemenation

    #region Public Static Methods
    public static ArchivPicklistenPosItem Create(
      IEntityAdapter adapter,
      Int32 aenderungsNr,
      Int32 pickPosID,
      Int16 mandant) 
    {
      // Only the three key fields are set, and the adapter is attached through the initializer. No
      // store access happens here.
      return new ArchivPicklistenPosItem(aenderungsNr, pickPosID, mandant) { Adapter = adapter };
    }
    
    public static new ArchivPicklistenPosItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 pickPosID, Int16 mandant) 
    {
      // Reads without the uncommitted snapshot.
      return ArchivPicklistenPosItem.Fetch(adapter, aenderungsNr, pickPosID, mandant, false);
    }

    public static new ArchivPicklistenPosItem Fetch(IEntityAdapter adapter, Int32 aenderungsNr, Int32 pickPosID, Int16 mandant, bool uncommittedSnapshot) 
    {
      QueryParameterList parameters = new QueryParameterList();
	  // The flag is set first, then one clause is added for each key field, named by its FieldID
	  // constant.
	  parameters.UncommittedSnapshot = uncommittedSnapshot;

      parameters.AddClauseParameter(ArchivPicklistenPosItem.AenderungsNrFieldID, aenderungsNr);
      parameters.AddClauseParameter(ArchivPicklistenPosItem.PickPosIDFieldID, pickPosID);
      parameters.AddClauseParameter(ArchivPicklistenPosItem.MandantFieldID, mandant);

      return ArchivPicklistenPosItem.Fetch(adapter, parameters);
    }

    public static ArchivPicklistenPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
    {
      // All keyed overloads end here, in a typed call to adapter.Fetch.
      return adapter.Fetch<ArchivPicklistenPosItem>(parameters);
    }

    
    public static Boolean Delete(
      IEntityAdapter adapter,
      Int32 aenderungsNr,
      Int32 pickPosID,
      Int16 mandant) 
    {
      // The item carries only the key and no Adapter. TryDelete's outcome is reduced to a boolean,
      // so a failure gives no reason.
      ArchivPicklistenPosItem item = new ArchivPicklistenPosItem(aenderungsNr, pickPosID, mandant);
      return adapter.TryDelete(item).IsSucceeded;
    }

    /// <summary>
    /// A New item returns an empty set without using the adapter. Otherwise the three-key Fetch of
    /// the charge set runs with this item's own key. For example, an item with key 3, 17 and 1 gets
    /// all charge rows with AenderungsNr 3, PickPosId 17 and Mandant 1.
    /// </summary>
    public ArchivPicklistenPosChargenSet GetRelatedArchivPicklistenPosChargen() 
    {
      if(this.State == EntityDataState.New)
        return new ArchivPicklistenPosChargenSet();

      return ArchivPicklistenPosChargenSet.Fetch(this.Adapter, this.AenderungsNr, this.PickPosID, this.Mandant, false);
    }

    /// <summary>
    /// Follows the same rule: an empty set while the item is New, otherwise the three-key FLifo
    /// Fetch with a normal read.
    /// </summary>
    public ArchivPicklistenPosFLifoSet GetRelatedArchivPicklistenPosFLifo() 
    {
      if(this.State == EntityDataState.New)
        return new ArchivPicklistenPosFLifoSet();

      return ArchivPicklistenPosFLifoSet.Fetch(this.Adapter, this.AenderungsNr, this.PickPosID, this.Mandant, false);
    }

    /// <summary>
    /// Follows the same rule for the ArchivPicklistenPosSerienNr set: an empty set while New,
    /// otherwise a fetch by AenderungsNr, PickPosID and Mandant.
    /// </summary>
    public ArchivPicklistenPosSerienNrSet GetRelatedArchivPicklistenPosSerienNr() 
    {
      if(this.State == EntityDataState.New)
        return new ArchivPicklistenPosSerienNrSet();

      return ArchivPicklistenPosSerienNrSet.Fetch(this.Adapter, this.AenderungsNr, this.PickPosID, this.Mandant, false);
    }
    #endregion /Public Static Methods

    #region AbstractEntity Implementation
    /// <summary>
    /// Copies this position's key into a child item so the child matches the parent. For example, a
    /// charge item under parent 3, 17, 1 gets AenderungsNr 3, PickPosId 17 and Mandant 1, while its
    /// own Charge stays as it was set. Any other child type is left unchanged.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
      // The charge item's property is named PickPosId, so the parent's PickPosID is copied across
      // the different spelling.
      if(childEntity is ArchivPicklistenPosChargenItem)
      {
        ((ArchivPicklistenPosChargenItem)childEntity).AenderungsNr = this.AenderungsNr;
        ((ArchivPicklistenPosChargenItem)childEntity).PickPosId = this.PickPosID;
        ((ArchivPicklistenPosChargenItem)childEntity).Mandant = this.Mandant;

        // Each branch returns after copying, so only one type check takes effect per call.
        return;
      }

      // BestandsID is not touched, so the FLifo row keeps its own part of the key.
      if(childEntity is ArchivPicklistenPosFLifoItem)
      {
        ((ArchivPicklistenPosFLifoItem)childEntity).AenderungsNr = this.AenderungsNr;
        ((ArchivPicklistenPosFLifoItem)childEntity).PickPosID = this.PickPosID;
        ((ArchivPicklistenPosFLifoItem)childEntity).Mandant = this.Mandant;

        return;
      }

      // For the ArchivPicklistenPosSerienNr item, the same three values are copied to
      // AenderungsNr, PickPosId and Mandant.
      if(childEntity is ArchivPicklistenPosSerienNrItem)
      {
        ((ArchivPicklistenPosSerienNrItem)childEntity).AenderungsNr = this.AenderungsNr;
        ((ArchivPicklistenPosSerienNrItem)childEntity).PickPosId = this.PickPosID;
        ((ArchivPicklistenPosSerienNrItem)childEntity).Mandant = this.Mandant;

        return;
      }


    }
    #endregion /AbstractEntity Implementation
  }
}
