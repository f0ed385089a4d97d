using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Configuration;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Instance class encapsulating all logic for a data record from the table "PPS_STL_IMPORT_POS".
  /// </summary>
  [Serializable]
  public class PpsStlImportPosItem : EntityItem
  {
    /// <summary>
    /// Constant for field name "ImportTan".
    /// </summary>
    public const string ImportTanFieldID = "ImportTan";

    /// <summary>
    /// Constant for field name "ImportPosTan".
    /// </summary>
    public const string ImportPosTanFieldID = "ImportPosTan";

    /// <summary>
    /// Constant for field name "Mandant".
    /// </summary>
    public const string MandantFieldID = "Mandant";

    /// <summary>
    /// Constant for field name "ImportId".
    /// </summary>
    public const string ImportIdFieldID = "ImportId";

    /// <summary>
    /// Constant for field name "PositionExtern".
    /// </summary>
    public const string PositionExternFieldID = "PositionExtern";

    /// <summary>
    /// Constant for field name "PositionCad".
    /// </summary>
    public const string PositionCadFieldID = "PositionCad";

    /// <summary>
    /// Constant for field name "Artikelnummer".
    /// </summary>
    public const string ArtikelnummerFieldID = "Artikelnummer";

    /// <summary>
    /// Constant for field name "BelPosIdFa".
    /// </summary>
    public const string BelPosIdFaFieldID = "BelPosIdFa";

    /// <summary>
    /// Constant for field name "Herstellernummer".
    /// </summary>
    public const string HerstellernummerFieldID = "Herstellernummer";

    /// <summary>
    /// Constant for field name "Hersteller".
    /// </summary>
    public const string HerstellerFieldID = "Hersteller";

    /// <summary>
    /// Constant for field name "Bezeichnung1".
    /// </summary>
    public const string Bezeichnung1FieldID = "Bezeichnung1";

    /// <summary>
    /// Constant for field name "Bezeichnung2".
    /// </summary>
    public const string Bezeichnung2FieldID = "Bezeichnung2";

    /// <summary>
    /// Constant for field name "Menge".
    /// </summary>
    public const string MengeFieldID = "Menge";

    /// <summary>
    /// Constant for field name "Klassenartikel".
    /// </summary>
    public const string KlassenartikelFieldID = "Klassenartikel";

    /// <summary>
    /// Constant for field name "Anzahl".
    /// </summary>
    public const string AnzahlFieldID = "Anzahl";

    /// <summary>
    /// Constant for field name "Dim1".
    /// </summary>
    public const string Dim1FieldID = "Dim1";

    /// <summary>
    /// Constant for field name "Dim2".
    /// </summary>
    public const string Dim2FieldID = "Dim2";

    /// <summary>
    /// Constant for field name "Dim3".
    /// </summary>
    public const string Dim3FieldID = "Dim3";

    /// <summary>
    /// Constant for field name "FormelId".
    /// </summary>
    public const string FormelIdFieldID = "FormelId";

    /// <summary>
    /// Constant for field name "Bemerkung".
    /// </summary>
    public const string BemerkungFieldID = "Bemerkung";

    /// <summary>
    /// Constant for field name "Arbeitsplan".
    /// </summary>
    public const string ArbeitsplanFieldID = "Arbeitsplan";

    /// <summary>
    /// Constant for field name "Klasse".
    /// </summary>
    public const string KlasseFieldID = "Klasse";

    /// <summary>
    /// Constant for field name "Lagermengeneinheit".
    /// </summary>
    public const string LagermengeneinheitFieldID = "Lagermengeneinheit";

    /// <summary>
    /// Constant for field name "Materialteileart".
    /// </summary>
    public const string MaterialteileartFieldID = "Materialteileart";

    /// <summary>
    /// Constant for field name "Matchcode".
    /// </summary>
    public const string MatchcodeFieldID = "Matchcode";

    /// <summary>
    /// Constant for field name "Artikelneuanlage".
    /// </summary>
    public const string ArtikelneuanlageFieldID = "Artikelneuanlage";

    /// <summary>
    /// Constant for field name "Timestamp".
    /// </summary>
    public const string TimestampFieldID = "Timestamp";

    /// <summary>
    /// Constructs a new instance of the class <c>PPS_STL_IMPORT_POS</c>.
    /// </summary>
    public PpsStlImportPosItem() 
    {
    }
		
    /// <summary>
    /// Constructs a new instance of the class <c>PPS_STL_IMPORT_POS</c>.
    /// </summary>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="importPosTan">field value for ImportPosTan</param>
    /// <param name="mandant">field value for Mandant</param>
    public PpsStlImportPosItem(int importTan, int importPosTan, short mandant) 
    {
      // All three primary key fields are set. ImportTan and Mandant tie the position to its
      // header, and ImportPosTan numbers it within that header.
      ImportTan = importTan;
      ImportPosTan = importPosTan;
      Mandant = mandant;
    }
  		
    /// <summary>
    /// Constructs a new instance of the class <c>PPS_STL_IMPORT_POS</c> as a copy of the given instance.
    /// </summary>
    /// <param name="source">reference instance for constructing the new one</param>
    public PpsStlImportPosItem(PpsStlImportPosItem source) 
    {
      // Clone must run before the reset, or the copied ImportPosTan would overwrite the zero.
      this.Clone(source);

      // reset primary key fields to default values
      ImportPosTan = 0;
    }
    
    /// <summary>
    /// Gets or sets the field value of ImportTan.
    /// </summary>
    public int ImportTan 
    {
      get
      {
        // This foreign key to the header is overwritten by the header's UpdateConstrainedData when
        // the position is related to it.
        return this.GetInt32(ImportTanFieldID);
      }
      set
      {
        this[ImportTanFieldID] = value;
      }
    }
  
    /// <summary>
    /// Gets or sets the field value of ImportPosTan.
    /// </summary>
    public int ImportPosTan 
    {
      get
      {
        // This is the only key field that is not taken from the header. Together with ImportTan
        // and Mandant it has to be unique.
        return this.GetInt32(ImportPosTanFieldID);
      }
      set
      {
        this[ImportPosTanFieldID] = value;
      }
    }
  
    /// <summary>
    /// Gets or sets the field value of Mandant.
    /// </summary>
    public short Mandant 
    {
      get
      {
        // This is overwritten by the header's UpdateConstrainedData, like ImportTan.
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
    /// Gets or sets the field value of PositionExtern.
    /// </summary>
    public int? PositionExtern 
    {
      get
      {
        // This is nullable, so a missing external position stays apart from 0. PositionExternValue
        // reads through GetInt32.
        return this.GetNullableInt32(PositionExternFieldID);
      }
      set
      {
        this[PositionExternFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public int PositionExternValue
    {
      get
      {
        return this.GetInt32(PositionExternFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of PositionCad.
    /// </summary>
    public string PositionCad 
    {
      get
      {
        // Unlike PositionExtern, this position reference is held as a string.
        return this.GetNullableString(PositionCadFieldID);
      }
      set
      {
        this[PositionCadFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string PositionCadValue
    {
      get
      {
        return this.GetString(PositionCadFieldID);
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
    /// Gets or sets the field value of BelPosIdFa.
    /// </summary>
    public int? BelPosIdFa 
    {
      get
      {
        // A null value stays null here. BelPosIdFaValue reads the same field through GetInt32.
        return this.GetNullableInt32(BelPosIdFaFieldID);
      }
      set
      {
        this[BelPosIdFaFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public int BelPosIdFaValue
    {
      get
      {
        return this.GetInt32(BelPosIdFaFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Herstellernummer.
    /// </summary>
    public string Herstellernummer 
    {
      get
      {
        return this.GetNullableString(HerstellernummerFieldID);
      }
      set
      {
        this[HerstellernummerFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string HerstellernummerValue
    {
      get
      {
        return this.GetString(HerstellernummerFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Hersteller.
    /// </summary>
    public string Hersteller 
    {
      get
      {
        return this.GetNullableString(HerstellerFieldID);
      }
      set
      {
        this[HerstellerFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string HerstellerValue
    {
      get
      {
        return this.GetString(HerstellerFieldID);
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
    /// Gets or sets the field value of Menge.
    /// </summary>
    public decimal Menge 
    {
      get
      {
        // The quantity is non-nullable, unlike the dimensions, so the getter always yields a
        // decimal.
        return this.GetDecimal(MengeFieldID);
      }
      set
      {
        this[MengeFieldID] = value;
      }
    }
  
    /// <summary>
    /// Gets or sets the field value of Klassenartikel.
    /// </summary>
    public string Klassenartikel 
    {
      get
      {
        return this.GetNullableString(KlassenartikelFieldID);
      }
      set
      {
        this[KlassenartikelFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string KlassenartikelValue
    {
      get
      {
        return this.GetString(KlassenartikelFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Anzahl.
    /// </summary>
    public int? Anzahl 
    {
      get
      {
        // This is nullable. AnzahlValue reads through GetInt32 when a plain int is needed.
        return this.GetNullableInt32(AnzahlFieldID);
      }
      set
      {
        this[AnzahlFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public int AnzahlValue
    {
      get
      {
        return this.GetInt32(AnzahlFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Dim1.
    /// </summary>
    public decimal? Dim1 
    {
      get
      {
        // The dimensions are nullable, so a missing dimension stays null. The Dim*Value properties
        // read through GetDecimal.
        return this.GetNullableDecimal(Dim1FieldID);
      }
      set
      {
        this[Dim1FieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public decimal Dim1Value
    {
      get
      {
        return this.GetDecimal(Dim1FieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Dim2.
    /// </summary>
    public decimal? Dim2 
    {
      get
      {
        // This is nullable, like Dim1.
        return this.GetNullableDecimal(Dim2FieldID);
      }
      set
      {
        this[Dim2FieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public decimal Dim2Value
    {
      get
      {
        return this.GetDecimal(Dim2FieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Dim3.
    /// </summary>
    public decimal? Dim3 
    {
      get
      {
        // This is nullable, like Dim1.
        return this.GetNullableDecimal(Dim3FieldID);
      }
      set
      {
        this[Dim3FieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public decimal Dim3Value
    {
      get
      {
        return this.GetDecimal(Dim3FieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of FormelId.
    /// </summary>
    public string FormelId 
    {
      get
      {
        return this.GetNullableString(FormelIdFieldID);
      }
      set
      {
        this[FormelIdFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string FormelIdValue
    {
      get
      {
        return this.GetString(FormelIdFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Bemerkung.
    /// </summary>
    public string Bemerkung 
    {
      get
      {
        return this.GetNullableString(BemerkungFieldID);
      }
      set
      {
        this[BemerkungFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string BemerkungValue
    {
      get
      {
        return this.GetString(BemerkungFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Arbeitsplan.
    /// </summary>
    public int? Arbeitsplan 
    {
      get
      {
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
    /// Gets or sets the field value of Lagermengeneinheit.
    /// </summary>
    public string Lagermengeneinheit 
    {
      get
      {
        return this.GetNullableString(LagermengeneinheitFieldID);
      }
      set
      {
        this[LagermengeneinheitFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string LagermengeneinheitValue
    {
      get
      {
        return this.GetString(LagermengeneinheitFieldID);
      }
    }

    /// <summary>
    /// Gets or sets the field value of Materialteileart.
    /// </summary>
    public string Materialteileart 
    {
      get
      {
        return this.GetNullableString(MaterialteileartFieldID);
      }
      set
      {
        this[MaterialteileartFieldID] = value;
      }
    }
      
    /// <summary>
    /// Gets the fields raw value (or the empty string in the case of null).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public string MaterialteileartValue
    {
      get
      {
        return this.GetString(MaterialteileartFieldID);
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
    /// Gets or sets the field value of Artikelneuanlage.
    /// </summary>
    public bool Artikelneuanlage
    {
      get
      {
        // Any non-zero stored value reads as true. For example, a stored 1 reads true and is
        // written back as -1.
        return Convert.ToBoolean(this.GetInt16(ArtikelneuanlageFieldID));
      }
      set
      {
        // True is written as -1 and false as 0, both as short, the same as the header's flags.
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
    /// Returns the type of this instance (of PpsStlImportPosItem).
    /// </summary>
    public override System.Type EntityType
    {
      get 
      {
        return typeof(PpsStlImportPosItem);
      }
    }
  
    
    #region Create and Fetch methods

    /// <summary>
    /// Creates a new <c>PPS_STL_IMPORT_POS</c> record instance.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="importPosTan">field value for ImportPosTan</param>
    /// <param name="mandant">field value for Mandant</param>
    /// <returns>a new instance of the <c>PpsStlImportPosItem</c> class</returns>
    public static PpsStlImportPosItem Create(IEntityAdapter adapter, int importTan, int importPosTan, short mandant)
    {
      // The adapter is attached to the new instance. All three key fields come from the
      // constructor.
      return new PpsStlImportPosItem(importTan, importPosTan, mandant){Adapter = adapter};
    }
    
    /// <summary>
    /// Fetches a new <c>PPS_STL_IMPORT_POS</c> record instance by its primary key field values.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="importPosTan">field value for ImportPosTan</param>
    /// <param name="mandant">field value for Mandant</param>
    /// <returns>a new instance of the PpsStlImportPosItem class</returns>
    public static PpsStlImportPosItem Fetch(IEntityAdapter adapter, int importTan, int importPosTan, short mandant)
    {
      // This defaults to committed data only.
      return Fetch(adapter, importTan, importPosTan, mandant, false);
    }

    /// <summary>
    /// Fetches a new instance of the <c>PpsStlImportPosItem</c> class by its primary key field values which perhaps includes uncommitted data.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="importPosTan">field value for ImportPosTan</param>
    /// <param name="mandant">field value for Mandant</param>
    /// <param name="uncommittedSnapshot">a flag to include uncommitted pending data</param>
    /// <returns>a new instance of the <c>PpsStlImportPosItem</c> class</returns>
    public static PpsStlImportPosItem Fetch(IEntityAdapter adapter, int importTan, int importPosTan, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList(); 
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // All three key fields are added as clauses, so the query matches at most one position.
      parameters.AddClauseParameter(ImportTanFieldID, importTan);
      parameters.AddClauseParameter(ImportPosTanFieldID, importPosTan);
      parameters.AddClauseParameter(MandantFieldID, mandant);
      return Fetch(adapter, parameters);
    }
  
    /// <summary>
    /// Fetches a new instance of the <c>PpsStlImportPosItem</c> class by using the passes parameters.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="parameters">the applied filter criteria in the where clause</param>
    /// <returns>a new instance of the <c>PpsStlImportPosItem</c> class</returns>
    public static PpsStlImportPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<PpsStlImportPosItem>(parameters);
    }  

    /// <summary>
    /// Deletes the dataset via its primary key fields.
    /// </summary>
    /// <param name="adapter">the database adapter to be used</param>
    /// <param name="importTan">field value for ImportTan</param>
    /// <param name="importPosTan">field value for ImportPosTan</param>
    /// <param name="mandant">field value for Mandant</param>
    /// <returns>true if the deletion was successfull</returns>
    public static bool Delete(IEntityAdapter adapter, int importTan, int importPosTan, short mandant)
    {
      // This instance carries only the key fields and has no Adapter set; the adapter passed in
      // performs the delete.
      PpsStlImportPosItem instance = new PpsStlImportPosItem(importTan, importPosTan, mandant);
      // Failure is reported as false through IsSucceeded rather than by this method throwing.
      return adapter.TryDelete(instance).IsSucceeded;
    }

    #endregion
  
    /// <summary>
    /// Propagates the changed constrained foreign key values of the referred instance.
    /// </summary>
    /// <param name="childEntity">the referred instance which was changed</param>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
  
    }
  }
}
