using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Configuration;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Instance class encapsulating all logic for a data record from the table "PPS_STL_IMPORT_KOPF".
  /// </summary>
  [Serializable]
  public class PpsStlImportKopfItem : EntityItem
  {
    /// <summary>
    /// Constant for field name "ImportTan".
    /// </summary>
    public const string ImportTanFieldID = "ImportTan";

    /// <summary>
    /// Constant for field name "Mandant".
    /// </summary>
    public const string MandantFieldID = "Mandant";

    /// <summary>
    /// Constant for field name "ImportId".
    /// </summary>
    public const string ImportIdFieldID = "ImportId";

    /// <summary>
    /// Constant for field name "Artikelnummer".
    /// </summary>
    public const string ArtikelnummerFieldID = "Artikelnummer";

    /// <summary>
    /// Constant for field name "Projektnummer".
    /// </summary>
    public const string ProjektnummerFieldID = "Projektnummer";

    /// <summary>
    /// Constant for field name "BelIdFa".
    /// </summary>
    public const string BelIdFaFieldID = "BelIdFa";

    /// <summary>
    /// Constant for field name "Zeichnungsnummer".
    /// </summary>
    public const string ZeichnungsnummerFieldID = "Zeichnungsnummer";

    /// <summary>
    /// Constant for field name "GefertigtVon".
    /// </summary>
    public const string GefertigtVonFieldID = "GefertigtVon";

    /// <summary>
    /// Constant for field name "GefertigtAm".
    /// </summary>
    public const string GefertigtAmFieldID = "GefertigtAm";

    /// <summary>
    /// Constant for field name "ImportiertVon".
    /// </summary>
    public const string ImportiertVonFieldID = "ImportiertVon";

    /// <summary>
    /// Constant for field name "ImportiertAm".
    /// </summary>
    public const string ImportiertAmFieldID = "ImportiertAm";

    /// <summary>
    /// Constant for field name "IstUebergebenRL".
    /// </summary>
    public const string IstUebergebenRLFieldID = "IstUebergebenRL";

    /// <summary>
    /// Constant for field name "ImportKonverter".
    /// </summary>
    public const string ImportKonverterFieldID = "ImportKonverter";

    /// <summary>
    /// Constant for field name "ProjektID".
    /// </summary>
    public const string ProjektIDFieldID = "ProjektID";

    /// <summary>
    /// Constant for field name "Arbeitsplan".
    /// </summary>
    public const string ArbeitsplanFieldID = "Arbeitsplan";

    /// <summary>
    /// Constant for field name "Klasse".
    /// </summary>
    public const string KlasseFieldID = "Klasse";

    /// <summary>
    /// Constant for field name "Variante".
    /// </summary>
    public const string VarianteFieldID = "Variante";

    /// <summary>
    /// Constant for field name "Bezeichnung1".
    /// </summary>
    public const string Bezeichnung1FieldID = "Bezeichnung1";

    /// <summary>
    /// Constant for field name "Bezeichnung2".
    /// </summary>
    public const string Bezeichnung2FieldID = "Bezeichnung2";

    /// <summary>
    /// Constant for field name "Matchcode".
    /// </summary>
    public const string MatchcodeFieldID = "Matchcode";

    /// <summary>
    /// Constant for field name "Memo".
    /// </summary>
    public const string MemoFieldID = "Memo";

    /// <summary>
    /// Constant for field name "GueltigAbMenge".
    /// </summary>
    public const string GueltigAbMengeFieldID = "GueltigAbMenge";

    /// <summary>
    /// Constant for field name "GueltigBisMenge".
    /// </summary>
    public const string GueltigBisMengeFieldID = "GueltigBisMenge";

    /// <summary>
    /// Constant for field name "GueltigAbDatum".
    /// </summary>
    public const string GueltigAbDatumFieldID = "GueltigAbDatum";

    /// <summary>
    /// Constant for field name "GueltigBisDatum".
    /// </summary>
    public const string GueltigBisDatumFieldID = "GueltigBisDatum";

    /// <summary>
    /// Constant for field name "Fremdfertigung".
    /// </summary>
    public const string FremdfertigungFieldID = "Fremdfertigung";

    /// <summary>
    /// Constant for field name "Status".
    /// </summary>
    public const string StatusFieldID = "Status";

    /// <summary>
    /// Constant for field name "Dimensionstext".
    /// </summary>
    public const string DimensionstextFieldID = "Dimensionstext";

    /// <summary>
    /// Constant for field name "IstUebergebenFA".
    /// </summary>
    public const string IstUebergebenFAFieldID = "IstUebergebenFA";

    /// <summary>
    /// Constant for field name "Artikelneuanlage".
    /// </summary>
    public const string ArtikelneuanlageFieldID = "Artikelneuanlage";

    /// <summary>
    /// Constant for field name "Timestamp".
    /// </summary>
    public const string TimestampFieldID = "Timestamp";

    /// <summary>
    /// Constructs a new instance of the class <c>PPS_STL_IMPORT_KOPF</c>.
    /// </summary>
    public PpsStlImportKopfItem() 
    {
    }
		
    /// <summary>
    /// Constructs a new instance of the class <c>PPS_STL_IMPORT_KOPF</c>.
    /// </summary>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="mandant">field value for Mandant</param>
    public PpsStlImportKopfItem(int importTan, short mandant) 
    {
      // Both primary key fields are set here. Together ImportTan and Mandant identify a header,
      // and Fetch, Delete and the position lookup all filter on this same pair.
      ImportTan = importTan;
      Mandant = mandant;
    }
  		
    /// <summary>
    /// Constructs a new instance of the class <c>PPS_STL_IMPORT_KOPF</c> as a copy of the given instance.
    /// </summary>
    /// <param name="source">reference instance for constructing the new one</param>
    public PpsStlImportKopfItem(PpsStlImportKopfItem source) 
    {
      // Clone must run before the key reset. Run in the other order, the copied ImportTan would
      // overwrite the zero again.
      this.Clone(source);

      // reset primary key fields to default values
      ImportTan = 0;
    }
    
    /// <summary>
    /// Gets or sets the field value of ImportTan.
    /// </summary>
    public int ImportTan 
    {
      get
      {
        // This is part of the primary key. UpdateConstrainedData copies it into every related
        // position, so positions follow the header's value.
        return this.GetInt32(ImportTanFieldID);
      }
      set
      {
        this[ImportTanFieldID] = value;
      }
    }
  
    /// <summary>
    /// Gets or sets the field value of Mandant.
    /// </summary>
    public short Mandant 
    {
      get
      {
        // This is the second primary key field. Every fetch of headers or positions filters on it,
        // so it has to be set before any lookup.
        return this.GetInt16(MandantFieldID);
      }
      set
      {
        this[MandantFieldID] = value;
      }
    }
  
    /// <summary>
    /// Gets or sets the field value of ImportId.
    /// </summary>
    public string ImportId 
    {
      get
      {
        // This returns null when the field has no value. Use ImportIdValue where an empty string
        // is wanted in place of null.
        return this.GetNullableString(ImportIdFieldID);
      }
      set
      {
        this[ImportIdFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string ImportIdValue
    {
      get
      {
        return this.GetString(ImportIdFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Artikelnummer.
    /// </summary>
    public string Artikelnummer 
    {
      get
      {
        return this.GetNullableString(ArtikelnummerFieldID);
      }
      set
      {
        this[ArtikelnummerFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string ArtikelnummerValue
    {
      get
      {
        return this.GetString(ArtikelnummerFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Projektnummer.
    /// </summary>
    public string Projektnummer 
    {
      get
      {
        return this.GetNullableString(ProjektnummerFieldID);
      }
      set
      {
        this[ProjektnummerFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string ProjektnummerValue
    {
      get
      {
        return this.GetString(ProjektnummerFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of BelIdFa.
    /// </summary>
    public int? BelIdFa 
    {
      get
      {
        // This nullable accessor keeps "no value" apart from 0. BelIdFaValue reads the same field
        // through the non-nullable getter.
        return this.GetNullableInt32(BelIdFaFieldID);
      }
      set
      {
        this[BelIdFaFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public int BelIdFaValue
    {
      get
      {
        // This reads through GetInt32 rather than GetNullableInt32. Use the nullable BelIdFa
        // wherever a missing value must be detected.
        return this.GetInt32(BelIdFaFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Zeichnungsnummer.
    /// </summary>
    public string Zeichnungsnummer 
    {
      get
      {
        return this.GetNullableString(ZeichnungsnummerFieldID);
      }
      set
      {
        this[ZeichnungsnummerFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string ZeichnungsnummerValue
    {
      get
      {
        return this.GetString(ZeichnungsnummerFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of GefertigtVon.
    /// </summary>
    public string GefertigtVon 
    {
      get
      {
        return this.GetNullableString(GefertigtVonFieldID);
      }
      set
      {
        this[GefertigtVonFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string GefertigtVonValue
    {
      get
      {
        return this.GetString(GefertigtVonFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of GefertigtAm.
    /// </summary>
    public string GefertigtAm 
    {
      get
      {
        // This date-like field is held as a string, not a DateTime. No parsing or format check is
        // done here.
        return this.GetNullableString(GefertigtAmFieldID);
      }
      set
      {
        this[GefertigtAmFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string GefertigtAmValue
    {
      get
      {
        return this.GetString(GefertigtAmFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of ImportiertVon.
    /// </summary>
    public string ImportiertVon 
    {
      get
      {
        return this.GetNullableString(ImportiertVonFieldID);
      }
      set
      {
        this[ImportiertVonFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string ImportiertVonValue
    {
      get
      {
        return this.GetString(ImportiertVonFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of ImportiertAm.
    /// </summary>
    public string ImportiertAm 
    {
      get
      {
        // This is kept as a string like GefertigtAm, so its format is whatever the caller writes.
        return this.GetNullableString(ImportiertAmFieldID);
      }
      set
      {
        this[ImportiertAmFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string ImportiertAmValue
    {
      get
      {
        return this.GetString(ImportiertAmFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of IstUebergebenRL.
    /// </summary>
    public bool IstUebergebenRL
    {
      get
      {
        // Any non-zero stored value reads as true. For example, a stored 1 reads true, and setting
        // true afterwards writes -1.
        return Convert.ToBoolean(this.GetInt16(IstUebergebenRLFieldID));
      }
      set
      {
        // True is written as -1 and false as 0, both as short. Other code that compares the raw
        // column must expect -1 rather than 1.
        if (value)
      	{
          this[IstUebergebenRLFieldID] = (short)-1; // Booleans are stored as integer values
        }
        else
        {
      	  this[IstUebergebenRLFieldID] = (short)0;
        }
      }
    }

    /// <summary>
    /// Gets or sets the field value of ImportKonverter.
    /// </summary>
    public string ImportKonverter 
    {
      get
      {
        return this.GetNullableString(ImportKonverterFieldID);
      }
      set
      {
        this[ImportKonverterFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string ImportKonverterValue
    {
      get
      {
        return this.GetString(ImportKonverterFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of ProjektID.
    /// </summary>
    public int ProjektID 
    {
      get
      {
        // This is non-nullable, unlike Arbeitsplan, so the getter always yields an int.
        return this.GetInt32(ProjektIDFieldID);
      }
      set
      {
        this[ProjektIDFieldID] = value;
      }
    }
  
    /// <summary>
    /// Gets or sets the field value of Arbeitsplan.
    /// </summary>
    public int? Arbeitsplan 
    {
      get
      {
        // A null work plan stays null here. ArbeitsplanValue goes through GetInt32 instead.
        return this.GetNullableInt32(ArbeitsplanFieldID);
      }
      set
      {
        this[ArbeitsplanFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public int ArbeitsplanValue
    {
      get
      {
        return this.GetInt32(ArbeitsplanFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Klasse.
    /// </summary>
    public string Klasse 
    {
      get
      {
        return this.GetNullableString(KlasseFieldID);
      }
      set
      {
        this[KlasseFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string KlasseValue
    {
      get
      {
        return this.GetString(KlasseFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Variante.
    /// </summary>
    public string Variante 
    {
      get
      {
        return this.GetNullableString(VarianteFieldID);
      }
      set
      {
        this[VarianteFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string VarianteValue
    {
      get
      {
        return this.GetString(VarianteFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Bezeichnung1.
    /// </summary>
    public string Bezeichnung1 
    {
      get
      {
        return this.GetNullableString(Bezeichnung1FieldID);
      }
      set
      {
        this[Bezeichnung1FieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string Bezeichnung1Value
    {
      get
      {
        return this.GetString(Bezeichnung1FieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Bezeichnung2.
    /// </summary>
    public string Bezeichnung2 
    {
      get
      {
        return this.GetNullableString(Bezeichnung2FieldID);
      }
      set
      {
        this[Bezeichnung2FieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string Bezeichnung2Value
    {
      get
      {
        return this.GetString(Bezeichnung2FieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Matchcode.
    /// </summary>
    public string Matchcode 
    {
      get
      {
        return this.GetNullableString(MatchcodeFieldID);
      }
      set
      {
        this[MatchcodeFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string MatchcodeValue
    {
      get
      {
        return this.GetString(MatchcodeFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Memo.
    /// </summary>
    public string Memo 
    {
      get
      {
        return this.GetNullableString(MemoFieldID);
      }
      set
      {
        this[MemoFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string MemoValue
    {
      get
      {
        return this.GetString(MemoFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of GueltigAbMenge.
    /// </summary>
    public decimal? GueltigAbMenge 
    {
      get
      {
        // The quantity bounds are nullable, so an open bound can be kept apart from 0. No check
        // here ensures that the lower bound does not exceed the upper one.
        return this.GetNullableDecimal(GueltigAbMengeFieldID);
      }
      set
      {
        this[GueltigAbMengeFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public decimal GueltigAbMengeValue
    {
      get
      {
        return this.GetDecimal(GueltigAbMengeFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of GueltigBisMenge.
    /// </summary>
    public decimal? GueltigBisMenge 
    {
      get
      {
        return this.GetNullableDecimal(GueltigBisMengeFieldID);
      }
      set
      {
        this[GueltigBisMengeFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public decimal GueltigBisMengeValue
    {
      get
      {
        return this.GetDecimal(GueltigBisMengeFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of GueltigAbDatum.
    /// </summary>
    public DateTime? GueltigAbDatum 
    {
      get
      {
        // The validity dates are nullable, so a missing bound stays null. The order of the start
        // and end dates is not checked.
        return this.GetNullableDateTime(GueltigAbDatumFieldID);
      }
      set
      {
        this[GueltigAbDatumFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public DateTime GueltigAbDatumValue
    {
      get
      {
        return this.GetDateTime(GueltigAbDatumFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of GueltigBisDatum.
    /// </summary>
    public DateTime? GueltigBisDatum 
    {
      get
      {
        return this.GetNullableDateTime(GueltigBisDatumFieldID);
      }
      set
      {
        this[GueltigBisDatumFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public DateTime GueltigBisDatumValue
    {
      get
      {
        return this.GetDateTime(GueltigBisDatumFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Fremdfertigung.
    /// </summary>
    public bool Fremdfertigung
    {
      get
      {
        // Any non-zero value reads as true, the same as IstUebergebenRL.
        return Convert.ToBoolean(this.GetInt16(FremdfertigungFieldID));
      }
      set
      {
        // This stores -1 for true and 0 for false, the same convention as the other flags.
        if (value)
      	{
          this[FremdfertigungFieldID] = (short)-1; // Booleans are stored as integer values
        }
        else
        {
      	  this[FremdfertigungFieldID] = (short)0;
        }
      }
    }

    /// <summary>
    /// Gets or sets the field value of Status.
    /// </summary>
    public string Status 
    {
      get
      {
        return this.GetNullableString(StatusFieldID);
      }
      set
      {
        this[StatusFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string StatusValue
    {
      get
      {
        return this.GetString(StatusFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Dimensionstext.
    /// </summary>
    public string Dimensionstext 
    {
      get
      {
        return this.GetNullableString(DimensionstextFieldID);
      }
      set
      {
        this[DimensionstextFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string DimensionstextValue
    {
      get
      {
        return this.GetString(DimensionstextFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of IstUebergebenFA.
    /// </summary>
    public bool IstUebergebenFA
    {
      get
      {
        // Any non-zero value reads as true, the same as the other flags.
        return Convert.ToBoolean(this.GetInt16(IstUebergebenFAFieldID));
      }
      set
      {
        // This stores -1 for true and 0 for false.
        if (value)
      	{
          this[IstUebergebenFAFieldID] = (short)-1; // Booleans are stored as integer values
        }
        else
        {
      	  this[IstUebergebenFAFieldID] = (short)0;
        }
      }
    }

    /// <summary>
    /// Gets or sets the field value of Artikelneuanlage.
    /// </summary>
    public bool Artikelneuanlage
    {
      get
      {
        // Any non-zero value reads as true.
        return Convert.ToBoolean(this.GetInt16(ArtikelneuanlageFieldID));
      }
      set
      {
        // This stores -1 for true and 0 for false, the same as Artikelneuanlage on the position.
        if (value)
      	{
          this[ArtikelneuanlageFieldID] = (short)-1; // Booleans are stored as integer values
        }
        else
        {
      	  this[ArtikelneuanlageFieldID] = (short)0;
        }
      }
    }

    /// <summary>
    /// Gets or sets the raw field value of Timestamp.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public byte[] Timestamp  
    {
      get
      {
        // This returns the raw bytes of the row's Timestamp column. It is hidden from binding and
        // browsing.
        return this.GetBytes(TimestampFieldID);
      }
      set
      {
        this[TimestampFieldID] = value;
      }
    }      
    /// <summary>
    /// Returns the type of this instance (of PpsStlImportKopfItem).
    /// </summary>
    public override System.Type EntityType
    {
      get 
      {
        return typeof(PpsStlImportKopfItem);
      }
    }
  
    /// <summary>
    /// Navigates from "PpsStlImportKopfItem" to "PpsStlImportPosItem".
    /// </summary>
    [TypeContained(typeof(PpsStlImportPosItem))]
    public PpsStlImportPosSet RelatedPpsStlImportPos
    {
      get
      {
        // The position set is cached in the container under the key "RelatedPpsStlImportPos".
        // Repeated reads return the same set, and changes made to it are not lost between
        // accesses.
        PpsStlImportPosSet result = this.Container.GetChild("RelatedPpsStlImportPos") as PpsStlImportPosSet;
        // Only a missing cache entry triggers a load. A cached set is never refreshed here, even
        // after the header's keys change.
        if (result == null) 
        {
          result = this.GetRelatedPpsStlImportPos();
          // Parent is set before the set is cached, so the cached set always carries its header.
          result.Parent = this;
          // The key must match the one read above, or every access would load and add the set
          // again.
          this.Container.AddChild("RelatedPpsStlImportPos", result);
        }
        return result;
      }
    }
    

    
    #region Create and Fetch methods

    /// <summary>
    /// Creates a new <c>PPS_STL_IMPORT_KOPF</c> record instance.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="mandant">field value for Mandant</param>
    /// <returns>a new instance of the <c>PpsStlImportKopfItem</c> class</returns>
    public static PpsStlImportKopfItem Create(IEntityAdapter adapter, int importTan, short mandant)
    {
      // The adapter is attached to the new instance, so later navigation can fetch through it. The
      // instance's key fields are set by the constructor.
      return new PpsStlImportKopfItem(importTan, mandant){Adapter = adapter};
    }
    
    /// <summary>
    /// Fetches a new <c>PPS_STL_IMPORT_KOPF</c> record instance by its primary key field values.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="mandant">field value for Mandant</param>
    /// <returns>a new instance of the PpsStlImportKopfItem class</returns>
    public static PpsStlImportKopfItem Fetch(IEntityAdapter adapter, int importTan, short mandant)
    {
      // This defaults to committed data only (uncommittedSnapshot false).
      return Fetch(adapter, importTan, mandant, false);
    }

    /// <summary>
    /// Fetches a new instance of the <c>PpsStlImportKopfItem</c> class by its primary key field values which perhaps includes uncommitted data.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="mandant">field value for Mandant</param>
    /// <param name="uncommittedSnapshot">a flag to include uncommitted pending data</param>
    /// <returns>a new instance of the <c>PpsStlImportKopfItem</c> class</returns>
    public static PpsStlImportKopfItem Fetch(IEntityAdapter adapter, int importTan, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList(); 
      // When this is true, pending changes that are not yet committed can appear in the result.
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // Both key fields are added as clauses, so the query matches at most one header for the
      // pair.
      parameters.AddClauseParameter(ImportTanFieldID, importTan);
      parameters.AddClauseParameter(MandantFieldID, mandant);
      return Fetch(adapter, parameters);
    }
  
    /// <summary>
    /// Fetches a new instance of the <c>PpsStlImportKopfItem</c> class by using the passes parameters.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="parameters">the applied filter criteria in the where clause</param>
    /// <returns>a new instance of the <c>PpsStlImportKopfItem</c> class</returns>
    public static PpsStlImportKopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsStlImportKopfItem>(parameters);
    }  

    /// <summary>
    /// Deletes the dataset via its primary key fields.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="mandant">field value for Mandant</param>
    /// <returns>true if the deletion was successfull</returns>
    public static bool Delete(IEntityAdapter adapter, int importTan, short mandant)
    {
      // This instance carries only the key fields and has no Adapter set; the adapter passed in
      // does the deletion.
      PpsStlImportKopfItem instance = new PpsStlImportKopfItem(importTan, mandant);
      // A failed delete is reported as false through IsSucceeded rather than by this method
      // throwing.
      return adapter.TryDelete(instance).IsSucceeded;
    }

    #endregion
    

    #region Navigation methods
    
    /// <summary>
    /// Gets the related PpsStlImportPos records referenced by the PpsStlImportKopfItem instance.
    /// </summary>
    /// <returns>the related PpsStlImportPos records referenced by the PpsStlImportKopfItem instance</returns>
    public PpsStlImportPosSet GetRelatedPpsStlImportPos()
    {
      // A header that has not been stored yet gets an empty set without a database query. Its
      // positions can then be added before the first save.
      if (State == EntityDataState.New) 
      {
        return new PpsStlImportPosSet();
      }
      else 
      {
        // Stored headers load their positions by ImportTan and Mandant through the header's own
        // Adapter.
        return PpsStlImportPosSet.Fetch(Adapter, ImportTan, Mandant);
      }
    }
    #endregion
    
    /// <summary>
    /// Propagates the changed constrained foreign key values of the referred instance.
    /// </summary>
    /// <param name="childEntity">the referred instance which was changed</param>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
      // This copies the header's keys into each changed position, so positions stay linked to the
      // header. ImportPosTan is left untouched, so each position keeps its own number.
      if (childEntity is PpsStlImportPosItem)
      {
        ((PpsStlImportPosItem)childEntity).ImportTan = ImportTan;
        ((PpsStlImportPosItem)childEntity).Mandant = Mandant;
      }
  
    }
  }
}
