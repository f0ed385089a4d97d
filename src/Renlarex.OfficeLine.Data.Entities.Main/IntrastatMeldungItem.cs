#region Usings 

using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Die Zeilen von IntrastatMeldungen. Eigene Implementation der Item-Klasse.
  /// </summary>
  [Serializable()]
  public class IntrastatMeldungItem : EntityItem
  {
    /// <summary>
    /// Feldbezeichner für Mandant
    /// </summary>
    public const string MandantFieldID = "Mandant";
    /// <summary>
    /// Feldbezeichner für ID
    /// </summary>
    public const string IDFieldID = "ID";
    /// <summary>
    /// Feldbezeichner für Stapel
    /// </summary>
    public const string StapelFieldID = "Stapel";
    /// <summary>
    /// Feldbezeichner für Position
    /// </summary>
    public const string PositionFieldID = "Position";
    /// <summary>
    /// Feldbezeichner für Periode
    /// </summary>
    public const string PeriodeFieldID = "Periode";
    /// <summary>
    /// Feldbezeichner für Mode
    /// </summary>
    public const string ModeFieldID = "Mode";
    /// <summary>
    /// Feldbezeichner für Artikel
    /// </summary>
    public const string ArtikelFieldID = "Artikel";
    /// <summary>
    /// Feldbezeichner für IstLandAlpha
    /// </summary>
    public const string IstLandAlphaFieldID = "IstLandAlpha";
    /// <summary>
    /// Feldbezeichner für Land
    /// </summary>
    public const string LandFieldID = "Land";
    /// <summary>
    /// Feldbezeichner für UrsprLand
    /// </summary>
    public const string UrsprLandFieldID = "UrsprLand";
    /// <summary>
    /// Feldbezeichner für Region
    /// </summary>
    public const string RegionFieldID = "Region";
    /// <summary>
    /// Feldbezeichner für Geschaeftsart
    /// </summary>
    public const string GeschaeftsartFieldID = "Geschaeftsart";
    /// <summary>
    /// Feldbezeichner für Verkehrszweig
    /// </summary>
    public const string VerkehrszweigFieldID = "Verkehrszweig";
    /// <summary>
    /// Feldbezeichner für Warennummer
    /// </summary>
    public const string WarennummerFieldID = "Warennummer";
    /// <summary>
    /// Feldbezeichner für StatVerfahren
    /// </summary>
    public const string StatVerfahrenFieldID = "StatVerfahren";
    /// <summary>
    /// Feldbezeichner für Eigenmasse
    /// </summary>
    public const string EigenmasseFieldID = "Eigenmasse";
    /// <summary>
    /// Feldbezeichner für Masseinheit
    /// </summary>
    public const string MasseinheitFieldID = "Masseinheit";
    /// <summary>
    /// Feldbezeichner für Rechnungsbetrag
    /// </summary>
    public const string RechnungsbetragFieldID = "Rechnungsbetrag";
    /// <summary>
    /// Feldbezeichner für StatWert
    /// </summary>
    public const string StatWertFieldID = "StatWert";
    /// <summary>
    /// Feldbezeichner für GG
    /// </summary>
    public const string GGFieldID = "GG";
    /// <summary>
    /// Feldbezeichner für IstManuell
    /// </summary>
    public const string IstManuellFieldID = "IstManuell";
    /// <summary>
    /// Feldbezeichner für GrundlageDatum
    /// </summary>
    public const string GrundlageDatumFieldID = "GrundlageDatum";
    /// <summary>
    /// Feldbezeichner für MinVKBelID
    /// </summary>
    public const string MinVKBelIDFieldID = "MinVKBelID";
    /// <summary>
    /// Feldbezeichner für MinEKBelID
    /// </summary>
    public const string MinEKBelIDFieldID = "MinEKBelID";
    /// <summary>
    /// Feldbezeichner für Korrekturvorschlag
    /// </summary>
    public const string KorrekturvorschlagFieldID = "Korrekturvorschlag";
    /// <summary>
    /// Feldbezeichner für Timestamp
    /// </summary>
    public const string TimestampFieldID = "Timestamp";

    /// <summary>
    /// Standardkonstruktor
    /// </summary>
    public IntrastatMeldungItem()
    {}

    /// <summary>
    /// Kopierkonstruktor
    /// </summary>
    public IntrastatMeldungItem(IntrastatMeldungItem source)
    {
      // Clone copies the field values from source into this new instance. The parameterless
      // constructor runs first, so nothing else is set before the copy.
      this.Clone(source);
    }

    /// <summary>
    /// Mandant.
    /// </summary>
    public short Mandant
    {
      // Mandant and ID are read through non-nullable accessors and have no Value twin, unlike the
      // optional fields below.
      get { return this.GetInt16(MandantFieldID); }
      set { this[MandantFieldID] = value; }
    }
    
    /// <summary>
    /// ID.
    /// </summary>
    public int ID
    {
      get { return this.GetInt32(IDFieldID); }
      set { this[IDFieldID] = value; }
    }
    
    /// <summary>
    /// Stapel.
    /// </summary>
    public string Stapel
    {
      get { return this.GetString(StapelFieldID); }
      set { this[StapelFieldID] = value; }
    }
    
    /// <summary>
    /// Position.
    /// </summary>
    public int? Position
    {
      get { return this.GetNullableInt32(PositionFieldID); }
      set { this[PositionFieldID] = value; }
    }

    /// <summary>
    /// Position (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public int PositionValue
    {
      // Unlike Position, this reads the same field through the non-nullable accessor. Use it only
      // where a value is required; what comes back for a null field depends on GetInt32.
      get { return this.GetInt32(PositionFieldID); }
    }
    
    /// <summary>
    /// Periode.
    /// </summary>
    public int? Periode
    {
      get { return this.GetNullableInt32(PeriodeFieldID); }
      set { this[PeriodeFieldID] = value; }
    }

    /// <summary>
    /// Periode (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public int PeriodeValue
    {
      get { return this.GetInt32(PeriodeFieldID); }
    }
    
    /// <summary>
    /// Mode.
    /// </summary>
    public short? Mode
    {
      get { return this.GetNullableInt16(ModeFieldID); }
      set { this[ModeFieldID] = value; }
    }

    /// <summary>
    /// Mode (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public short ModeValue
    {
      get { return this.GetInt16(ModeFieldID); }
    }
    
    /// <summary>
    /// Artikel.
    /// </summary>
    public string Artikel
    {
      // The nullable getter keeps null distinct from a set value. ArtikelValue reads the same
      // field through GetString for callers that need a non-null string.
      get { return this.GetNullableString(ArtikelFieldID); }
      set { this[ArtikelFieldID] = value; }
    }

    /// <summary>
    /// Artikel (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public string ArtikelValue
    {
      get { return this.GetString(ArtikelFieldID); }
    }
    
    /// <summary>
    /// IstLandAlpha.
    /// </summary>
    public bool IstLandAlpha
    {
      get { return Convert.ToBoolean(this.GetInt16(IstLandAlphaFieldID)); }
      set
      {
        // Stored as a short, with true written as -1 and false as 0. The getter treats any
        // non-zero value as true, so rows holding 1 or -1 both read as true, but this setter only
        // ever writes -1. Code that filters these rows in SQL must test for non-zero rather than
        // for 1.
        if(value) this[IstLandAlphaFieldID] = (short) -1;
        else this[IstLandAlphaFieldID] = (short) 0;
      }
    }
    
    /// <summary>
    /// Land.
    /// </summary>
    public string Land
    {
      get { return this.GetNullableString(LandFieldID); }
      set { this[LandFieldID] = value; }
    }

    /// <summary>
    /// Land (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public string LandValue
    {
      get { return this.GetString(LandFieldID); }
    }
    
    /// <summary>
    /// UrsprLand.
    /// </summary>
    public string UrsprLand
    {
      get { return this.GetNullableString(UrsprLandFieldID); }
      set { this[UrsprLandFieldID] = value; }
    }

    /// <summary>
    /// UrsprLand (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public string UrsprLandValue
    {
      get { return this.GetString(UrsprLandFieldID); }
    }
    
    /// <summary>
    /// Region.
    /// </summary>
    public string Region
    {
      get { return this.GetNullableString(RegionFieldID); }
      set { this[RegionFieldID] = value; }
    }

    /// <summary>
    /// Region (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public string RegionValue
    {
      get { return this.GetString(RegionFieldID); }
    }
    
    /// <summary>
    /// Geschaeftsart.
    /// </summary>
    public string Geschaeftsart
    {
      get { return this.GetNullableString(GeschaeftsartFieldID); }
      set { this[GeschaeftsartFieldID] = value; }
    }

    /// <summary>
    /// Geschaeftsart (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public string GeschaeftsartValue
    {
      get { return this.GetString(GeschaeftsartFieldID); }
    }
    
    /// <summary>
    /// Verkehrszweig.
    /// </summary>
    public string Verkehrszweig
    {
      get { return this.GetNullableString(VerkehrszweigFieldID); }
      set { this[VerkehrszweigFieldID] = value; }
    }

    /// <summary>
    /// Verkehrszweig (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public string VerkehrszweigValue
    {
      get { return this.GetString(VerkehrszweigFieldID); }
    }
    
    /// <summary>
    /// Warennummer.
    /// </summary>
    public string Warennummer
    {
      get { return this.GetNullableString(WarennummerFieldID); }
      set { this[WarennummerFieldID] = value; }
    }

    /// <summary>
    /// Warennummer (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public string WarennummerValue
    {
      get { return this.GetString(WarennummerFieldID); }
    }
    
    /// <summary>
    /// StatVerfahren.
    /// </summary>
    public string StatVerfahren
    {
      get { return this.GetNullableString(StatVerfahrenFieldID); }
      set { this[StatVerfahrenFieldID] = value; }
    }

    /// <summary>
    /// StatVerfahren (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public string StatVerfahrenValue
    {
      get { return this.GetString(StatVerfahrenFieldID); }
    }
    
    /// <summary>
    /// Eigenmasse.
    /// </summary>
    public decimal? Eigenmasse
    {
      get { return this.GetNullableDecimal(EigenmasseFieldID); }
      set { this[EigenmasseFieldID] = value; }
    }

    /// <summary>
    /// Eigenmasse (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public decimal EigenmasseValue
    {
      get { return this.GetDecimal(EigenmasseFieldID); }
    }
    
    /// <summary>
    /// Masseinheit.
    /// </summary>
    public decimal? Masseinheit
    {
      get { return this.GetNullableDecimal(MasseinheitFieldID); }
      set { this[MasseinheitFieldID] = value; }
    }

    /// <summary>
    /// Masseinheit (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public decimal MasseinheitValue
    {
      get { return this.GetDecimal(MasseinheitFieldID); }
    }
    
    /// <summary>
    /// Rechnungsbetrag.
    /// </summary>
    public decimal? Rechnungsbetrag
    {
      get { return this.GetNullableDecimal(RechnungsbetragFieldID); }
      set { this[RechnungsbetragFieldID] = value; }
    }

    /// <summary>
    /// Rechnungsbetrag (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public decimal RechnungsbetragValue
    {
      get { return this.GetDecimal(RechnungsbetragFieldID); }
    }
    
    /// <summary>
    /// StatWert.
    /// </summary>
    public decimal? StatWert
    {
      get { return this.GetNullableDecimal(StatWertFieldID); }
      set { this[StatWertFieldID] = value; }
    }

    /// <summary>
    /// StatWert (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public decimal StatWertValue
    {
      get { return this.GetDecimal(StatWertFieldID); }
    }
    
    /// <summary>
    /// GG.
    /// </summary>
    public bool GG
    {
      get { return Convert.ToBoolean(this.GetInt16(GGFieldID)); }
      set
      {
        // Same encoding as IstLandAlpha: true is written as -1 and false as 0, and the getter
        // accepts any non-zero value as true.
        if(value) this[GGFieldID] = (short) -1;
        else this[GGFieldID] = (short) 0;
      }
    }
    
    /// <summary>
    /// IstManuell.
    /// </summary>
    public bool IstManuell
    {
      get { return Convert.ToBoolean(this.GetInt16(IstManuellFieldID)); }
      set
      {
        // Same encoding as IstLandAlpha: true is written as -1 and false as 0, and the getter
        // accepts any non-zero value as true.
        if(value) this[IstManuellFieldID] = (short) -1;
        else this[IstManuellFieldID] = (short) 0;
      }
    }
    
    /// <summary>
    /// GrundlageDatum.
    /// </summary>
    public short? GrundlageDatum
    {
      get { return this.GetNullableInt16(GrundlageDatumFieldID); }
      set { this[GrundlageDatumFieldID] = value; }
    }

    /// <summary>
    /// GrundlageDatum (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public short GrundlageDatumValue
    {
      get { return this.GetInt16(GrundlageDatumFieldID); }
    }
    
    /// <summary>
    /// MinVKBelID.
    /// </summary>
    public int? MinVKBelID
    {
      get { return this.GetNullableInt32(MinVKBelIDFieldID); }
      set { this[MinVKBelIDFieldID] = value; }
    }

    /// <summary>
    /// MinVKBelID (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public int MinVKBelIDValue
    {
      get { return this.GetInt32(MinVKBelIDFieldID); }
    }
    
    /// <summary>
    /// MinEKBelID.
    /// </summary>
    public int? MinEKBelID
    {
      get { return this.GetNullableInt32(MinEKBelIDFieldID); }
      set { this[MinEKBelIDFieldID] = value; }
    }

    /// <summary>
    /// MinEKBelID (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public int MinEKBelIDValue
    {
      get { return this.GetInt32(MinEKBelIDFieldID); }
    }
    
    /// <summary>
    /// Korrekturvorschlag.
    /// </summary>
    public string Korrekturvorschlag
    {
      get { return this.GetNullableString(KorrekturvorschlagFieldID); }
      set { this[KorrekturvorschlagFieldID] = value; }
    }

    /// <summary>
    /// Korrekturvorschlag (Nicht-Null-Garantie).
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public string KorrekturvorschlagValue
    {
      get { return this.GetString(KorrekturvorschlagFieldID); }
    }
    
    /// <summary>
    /// Timestamp.
    /// </summary>
    [HiddenForDataBinding()]
    [Browsable(false)]
    public byte[] Timestamp
    {
      // Stored as raw bytes and hidden from binding and designers. Keep the value as it was loaded
      // so the adapter gets it back unchanged when the row is written.
      get { return this.GetBytes(TimestampFieldID); }
      set { this[TimestampFieldID] = value; }
    }

    #region Overrides

    /// <summary>
    /// Gibt den Entitätstypen zurück.
    /// </summary>
    public override Type EntityType
    {
      // Returns this class itself, so the adapter maps the entity to this item type and not to a
      // generic one.
      get { return typeof(IntrastatMeldungItem); }
    }

    #endregion
    #region Static CRUDs

    /// <summary>
    /// Erzeugt eine neue ungespeicherte Instanz.
    /// </summary>
    public static IntrastatMeldungItem Create(IEntityAdapter adapter)
    {
      // The instance is bound to the adapter but not saved yet. All fields stay unset until they
      // are assigned, and the ID is still unassigned at this point.
      return new IntrastatMeldungItem() {Adapter = adapter};
    }

    /// <summary>
    /// Holt eine Instanz mit dem angegebenem Schlüssel ab.
    /// </summary>
    public static IntrastatMeldungItem Fetch(IEntityAdapter adapter, Int32 iD)
    {
      // The default is a normal committed read. The uncommitted snapshot has to be requested
      // explicitly.
      return Fetch(adapter, iD, false);
    }

    /// <summary>
    /// Holt eine Instanz mit dem angegebenem Schlüssel ab.
    /// </summary>
    public static IntrastatMeldungItem Fetch(IEntityAdapter adapter, Int32 iD, bool uncommittedSnapshot)
    {
      var parameters = new QueryParameterList();
      // When true, the read may see a snapshot that includes uncommitted changes. Use it only
      // where such a read is acceptable.
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      parameters.AddClauseParameter(IDFieldID, iD);
      // The lookup is by ID only; Mandant is not added to the clause. The adapter decides what
      // comes back when nothing matches the key.
      return  Fetch(adapter, parameters);
    }

    /// <summary>
    /// Holt eine Instanz anhand der Fetchparameter ab.
    /// </summary>
    public static IntrastatMeldungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      // Every Fetch overload ends here, so any query options for this type have to go through
      // QueryParameterList.
      return adapter.Fetch<IntrastatMeldungItem>(parameters);
    }

    /// <summary>
    /// Löscht eine Instanz mit dem passenden Schlüssel.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, Int32 iD)
    {
      // Only the key is set on this throwaway instance. The delete is addressed by ID alone, so no
      // row has to be fetched first and none of the other fields or the Timestamp take part.
      var item = new IntrastatMeldungItem();
      item.ID = iD;
      // Failures come back as false from TryDelete's result instead of an exception, so callers
      // must check the return value to notice a missing row or a refused delete.
      return adapter.TryDelete(item).IsSucceeded;
    }

    #endregion
    #region Internal object model manipulation

    /// <summary>
    /// Internal method to update any constrained data.
    /// Do not use.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }

    #endregion
  }
}
