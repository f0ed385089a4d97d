/*
 * Maps one row of the BuchungstransferPositionen table onto a typed object whose columns are all
 * read and written by name through the inherited EntityItem getters and indexer. Each column has a
 * name constant. Each property read through a GetNullable getter also has a read-only Value twin
 * that reads the same column into a non-nullable type. Create builds an item for a given Stapel
 * and Mandant and attaches an adapter. Fetch looks up a row by ID, Stapel and Mandant through an
 * IEntityAdapter, and Delete removes a row named by those same three values.
 */
using System;
using System.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  // Entity item type for entities in table 'BuchungstransferPositionen'.
  [Serializable()]
  public class BuchungstransferPositionenItem : EntityItem
  {
    #region Fieldnames
    // Fieldname constants.
    public const string IDFieldID = "ID";
    /// <summary>
    /// Each constant's value is its identifier without the FieldID suffix. It is the only link
    /// between a property and its column, because the getters, the indexer setters and the query
    /// clause parameters in Fetch all pass these strings. Editing one value therefore redirects
    /// every read, write and lookup of that field at once.
    /// </summary>
    public const string StapelFieldID = "Stapel";
    /// <summary>
    /// Mandant, together with ID and Stapel, is one of the three columns that Fetch filters on and
    /// Delete fills into its stub item. Changing any of these three strings changes both the lookup
    /// and the delete.
    /// </summary>
    public const string MandantFieldID = "Mandant";
    public const string PeriodeFieldID = "Periode";
    public const string BuchungsdatumFieldID = "Buchungsdatum";
    public const string KtoFieldID = "Kto";
    public const string KtoTypFieldID = "KtoTyp";
    public const string KtoSammelktoFieldID = "KtoSammelkto";
    public const string GegenKtoFieldID = "GegenKto";
    public const string GegenKtoTypFieldID = "GegenKtoTyp";
    public const string GegenKtoSammelktoFieldID = "GegenKtoSammelkto";
    public const string AnlagenbuchungFieldID = "Anlagenbuchung";
    public const string BelegdatumFieldID = "Belegdatum";
    public const string BelegnummerFieldID = "Belegnummer";
    public const string BuchungstextFieldID = "Buchungstext";
    public const string BuchungsmemoFieldID = "Buchungsmemo";
    public const string SollumsatzFieldID = "Sollumsatz";
    public const string HabenumsatzFieldID = "Habenumsatz";
    public const string BuchungswaehrungFieldID = "Buchungswaehrung";
    public const string EigenwaehrungsbetragFieldID = "Eigenwaehrungsbetrag";
    public const string SteuerartFieldID = "Steuerart";
    public const string SteuercodeFieldID = "Steuercode";
    public const string SteuerberechnungFieldID = "Steuerberechnung";
    public const string SteuersatzFieldID = "Steuersatz";
    public const string SteuerbetragFieldID = "Steuerbetrag";
    public const string BuchungsschluesselFieldID = "Buchungsschluessel";
    public const string AdresseFieldID = "Adresse";
    public const string KstStelleFieldID = "KstStelle";
    public const string KstStelleGegenKtoFieldID = "KstStelleGegenKto";
    public const string KstTraegerFieldID = "KstTraeger";
    public const string KstTraegerGegenKtoFieldID = "KstTraegerGegenKto";
    public const string OpNrFieldID = "OpNr";
    public const string OpDatumFieldID = "OpDatum";
    public const string OpFaelligkeitFieldID = "OpFaelligkeit";
    public const string OpSkontoFaelligkeit1FieldID = "OpSkontoFaelligkeit1";
    public const string OpSkontoFaelligkeit2FieldID = "OpSkontoFaelligkeit2";
    public const string OpZahlungskondFieldID = "OpZahlungskond";
    public const string OpInkassoartFieldID = "OpInkassoart";
    public const string OpNettobedingungFieldID = "OpNettobedingung";
    public const string OpSkontobedingung1FieldID = "OpSkontobedingung1";
    public const string OpSkontobedingung2FieldID = "OpSkontobedingung2";
    public const string OpSkontoprozent1FieldID = "OpSkontoprozent1";
    public const string OpSkontoprozent2FieldID = "OpSkontoprozent2";
    public const string OpKKGesellschaftFieldID = "OpKKGesellschaft";
    public const string OpKKNummerFieldID = "OpKKNummer";
    public const string OpKKGueltigkeitFieldID = "OpKKGueltigkeit";
    public const string OpKKInhaberFieldID = "OpKKInhaber";
    public const string OpKKGenehmigungFieldID = "OpKKGenehmigung";
    public const string OpMahnstufeFieldID = "OpMahnstufe";
    public const string OpVertreterFieldID = "OpVertreter";
    public const string OpBetragFieldID = "OpBetrag";
    public const string OpSkontoFieldID = "OpSkonto";
    public const string OpProvisionFieldID = "OpProvision";
    public const string OpAuszifferungFieldID = "OpAuszifferung";
    public const string OpMemoFieldID = "OpMemo";
    public const string OpReferenzFieldID = "OpReferenz";
    public const string OpSteuercodeFieldID = "OpSteuercode";
    public const string OpAnzahlungFieldID = "OpAnzahlung";
    public const string OpAufteilungFieldID = "OpAufteilung";
    public const string OpZessionFieldID = "OpZession";
    public const string OpZessionDatumFieldID = "OpZessionDatum";
    public const string OpZessionarFieldID = "OpZessionar";
    public const string AkzFieldID = "Akz";
    public const string AkzGegenKtoFieldID = "AkzGegenKto";
    public const string TanFieldID = "Tan";
    public const string JournalFieldID = "Journal";
    public const string MandatsNummerFieldID = "MandatsNummer";
    public const string MarkFieldID = "Mark";
    public const string StatusTextFieldID = "StatusText";
    public const string StatusTextInfoFieldID = "StatusTextInfo";
    public const string StatusFieldID = "Status";
    public const string ImportDateiZeileFieldID = "ImportDateiZeile";
    public const string EUUStIDFieldID = "EUUStID";
    public const string SteuernummerFieldID = "Steuernummer";
    public const string TimestampFieldID = "Timestamp";
    #endregion

    #region Constructors
    // Constructors.
    public BuchungstransferPositionenItem()
    {
      // Do not remove.
    }

    /// <summary>
    /// Sets only Stapel and Mandant and leaves ID and every other column unassigned. Create and
    /// Delete both start from this constructor, so these two values are the least that each item
    /// built by this class's own helpers carries.
    /// </summary>
    public BuchungstransferPositionenItem(int stapel, short mandant)
    {
      this.Stapel = stapel;
      this.Mandant = mandant;
    }

    /// <summary>
    /// Delegates all copying to the inherited Clone with source as its argument. This constructor
    /// assigns nothing itself, so the new item's key values and columns come only from what Clone
    /// takes over.
    /// </summary>
    public BuchungstransferPositionenItem(BuchungstransferPositionenItem source)
    {
      this.Clone(source);
    }
    #endregion

    #region Propertyitems
    // Property items.
    public int ID
    {
      // ID is a plain int with no nullable form and no Value twin. The (stapel, mandant)
      // constructor never sets it, so on such an item this getter returns whatever GetInt32 yields
      // for a field that was never assigned.
      get
      {
        return this.GetInt32(BuchungstransferPositionenItem.IDFieldID);
      }
      set
      {
        // Delete relies on this setter to put the row's ID on the stub item it hands to TryDelete,
        // after the constructor has set the other two identifying values.
        this[BuchungstransferPositionenItem.IDFieldID] = value;
      }
    }

    /// <summary>
    /// Like ID and Mandant, Stapel has no nullable or Value variant. The (stapel, mandant)
    /// constructor assigns it through this setter, and Fetch and Delete use it as one of the three
    /// identifying values.
    /// </summary>
    public int Stapel
    {
      get
      {
        return this.GetInt32(BuchungstransferPositionenItem.StapelFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.StapelFieldID] = value;
      }
    }

    /// <summary>
    /// Mandant is a short, so Create, Fetch and Delete all take it as short. An int must be cast to
    /// pass it, and an unchecked cast wraps: for example (short)40000 becomes 40000 − 65536 =
    /// −25536, which would then be stored and queried.
    /// </summary>
    public short Mandant
    {
      get
      {
        return this.GetInt16(BuchungstransferPositionenItem.MandantFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.MandantFieldID] = value;
      }
    }

    /// <summary>
    /// This is the pattern most columns follow. The getter reads through GetNullableInt32 so the
    /// property can report null, and the setter stores value through the indexer. A null int? boxes
    /// to a null reference, so assigning null hands the indexer null rather than 0.
    /// </summary>
    public int? Periode
    {
      get
      {
        return this.GetNullableInt32(BuchungstransferPositionenItem.PeriodeFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.PeriodeFieldID] = value;
      }
    }

    /// <summary>
    /// Read-only twin of Periode over the same column, read through GetInt32 into a plain int. An
    /// int cannot be null, so code that must recognise an absent Periode has to use the nullable
    /// property instead. Browsable(false) keeps this twin out of property browsers, so only the
    /// nullable form shows there.
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public int PeriodeValue
    {
       get
      {
      return this.GetInt32(BuchungstransferPositionenItem.PeriodeFieldID);
      }
    }

    /// <summary>
    /// Dates use the same pair: this nullable getter and BuchungsdatumValue, which reads the same
    /// column through GetDateTime. The twin has no setter, so every write of this column goes
    /// through this property.
    /// </summary>
    public DateTime? Buchungsdatum
    {
      get
      {
        return this.GetNullableDateTime(BuchungstransferPositionenItem.BuchungsdatumFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.BuchungsdatumFieldID] = value;
      }
    }

    /// <summary>
    /// DateTime is a value type, so this twin must return some DateTime even when the column holds
    /// nothing. Which value that is depends on GetDateTime, not on this class.
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public DateTime BuchungsdatumValue
    {
       get
      {
      return this.GetDateTime(BuchungstransferPositionenItem.BuchungsdatumFieldID);
      }
    }

    /// <summary>
    /// String columns also come in pairs, even though string can already hold null. Kto reads
    /// through GetNullableString and KtoValue reads through GetString. Any difference between the
    /// two, for example in how a missing value comes back, lies entirely in those inherited
    /// getters.
    /// </summary>
    public string Kto
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.KtoFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.KtoFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string KtoValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.KtoFieldID);
      }
    }

    /// <summary>
    /// Short columns map to GetNullableInt16 and GetInt16. Assigning a short? with a value to the
    /// indexer boxes it as a short, not an int, so the stored object keeps the 16-bit type that the
    /// getters read back.
    /// </summary>
    public short? KtoTyp
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.KtoTypFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.KtoTypFieldID] = value;
      }
    }

    /// <summary>
    /// Like every Value twin, this one is get-only. Setting KtoTyp to a plain short works through
    /// the nullable property, because short converts implicitly to short?.
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short KtoTypValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.KtoTypFieldID);
      }
    }

    public short? KtoSammelkto
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.KtoSammelktoFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.KtoSammelktoFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short KtoSammelktoValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.KtoSammelktoFieldID);
      }
    }

    /// <summary>
    /// GegenKto, GegenKtoTyp and GegenKtoSammelkto mirror Kto, KtoTyp and KtoSammelkto field for
    /// field, each with its own constant. Nothing in this class links the two sides or checks one
    /// against the other.
    /// </summary>
    public string GegenKto
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.GegenKtoFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.GegenKtoFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string GegenKtoValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.GegenKtoFieldID);
      }
    }

    public short? GegenKtoTyp
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.GegenKtoTypFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.GegenKtoTypFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short GegenKtoTypValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.GegenKtoTypFieldID);
      }
    }

    public short? GegenKtoSammelkto
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.GegenKtoSammelktoFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.GegenKtoSammelktoFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short GegenKtoSammelktoValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.GegenKtoSammelktoFieldID);
      }
    }

    /// <summary>
    /// Anlagenbuchung is kept as a short? and returned as the number itself, unlike OpAnzahlung,
    /// which this class turns into a bool. Any meaning given to particular values is applied
    /// outside this class.
    /// </summary>
    public short? Anlagenbuchung
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.AnlagenbuchungFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.AnlagenbuchungFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short AnlagenbuchungValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.AnlagenbuchungFieldID);
      }
    }

    public DateTime? Belegdatum
    {
      get
      {
        return this.GetNullableDateTime(BuchungstransferPositionenItem.BelegdatumFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.BelegdatumFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public DateTime BelegdatumValue
    {
       get
      {
      return this.GetDateTime(BuchungstransferPositionenItem.BelegdatumFieldID);
      }
    }

    public string Belegnummer
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.BelegnummerFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.BelegnummerFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string BelegnummerValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.BelegnummerFieldID);
      }
    }

    public string Buchungstext
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.BuchungstextFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.BuchungstextFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string BuchungstextValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.BuchungstextFieldID);
      }
    }

    public string Buchungsmemo
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.BuchungsmemoFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.BuchungsmemoFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string BuchungsmemoValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.BuchungsmemoFieldID);
      }
    }

    /// <summary>
    /// Amounts use decimal? and read through GetNullableDecimal. Sollumsatz and Habenumsatz are
    /// separate columns, and this class neither checks nor derives one from the other, nor relates
    /// them to Eigenwaehrungsbetrag or Steuerbetrag.
    /// </summary>
    public decimal? Sollumsatz
    {
      get
      {
        return this.GetNullableDecimal(BuchungstransferPositionenItem.SollumsatzFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.SollumsatzFieldID] = value;
      }
    }

    /// <summary>
    /// The decimal twin reads the same column through GetDecimal and cannot report absence. Sums
    /// built from it therefore cannot tell an empty amount apart from whatever GetDecimal returns
    /// for it.
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public decimal SollumsatzValue
    {
       get
      {
      return this.GetDecimal(BuchungstransferPositionenItem.SollumsatzFieldID);
      }
    }

    public decimal? Habenumsatz
    {
      get
      {
        return this.GetNullableDecimal(BuchungstransferPositionenItem.HabenumsatzFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.HabenumsatzFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public decimal HabenumsatzValue
    {
       get
      {
      return this.GetDecimal(BuchungstransferPositionenItem.HabenumsatzFieldID);
      }
    }

    /// <summary>
    /// The setters do no validation, trimming or case change. The string is passed to the indexer
    /// exactly as given, so this class enforces no length or format rule on it.
    /// </summary>
    public string Buchungswaehrung
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.BuchungswaehrungFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.BuchungswaehrungFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string BuchungswaehrungValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.BuchungswaehrungFieldID);
      }
    }

    public decimal? Eigenwaehrungsbetrag
    {
      get
      {
        return this.GetNullableDecimal(BuchungstransferPositionenItem.EigenwaehrungsbetragFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.EigenwaehrungsbetragFieldID] = value;
      }
    }

    /// <summary>
    /// As with every Value twin, there is no setter here. Writing a plain decimal goes through
    /// Eigenwaehrungsbetrag, which accepts it by implicit conversion to decimal?.
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public decimal EigenwaehrungsbetragValue
    {
       get
      {
      return this.GetDecimal(BuchungstransferPositionenItem.EigenwaehrungsbetragFieldID);
      }
    }

    public string Steuerart
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.SteuerartFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.SteuerartFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string SteuerartValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.SteuerartFieldID);
      }
    }

    public short? Steuercode
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.SteuercodeFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.SteuercodeFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short SteuercodeValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.SteuercodeFieldID);
      }
    }

    public short? Steuerberechnung
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.SteuerberechnungFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.SteuerberechnungFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short SteuerberechnungValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.SteuerberechnungFieldID);
      }
    }

    /// <summary>
    /// Steuersatz, Steuerbetrag, Steuercode and Steuerberechnung are stored independently. The
    /// class computes no tax, so setting a rate does not change Steuerbetrag, and setting an amount
    /// does not change the rate.
    /// </summary>
    public decimal? Steuersatz
    {
      get
      {
        return this.GetNullableDecimal(BuchungstransferPositionenItem.SteuersatzFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.SteuersatzFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public decimal SteuersatzValue
    {
       get
      {
      return this.GetDecimal(BuchungstransferPositionenItem.SteuersatzFieldID);
      }
    }

    public decimal? Steuerbetrag
    {
      get
      {
        return this.GetNullableDecimal(BuchungstransferPositionenItem.SteuerbetragFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.SteuerbetragFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public decimal SteuerbetragValue
    {
       get
      {
      return this.GetDecimal(BuchungstransferPositionenItem.SteuerbetragFieldID);
      }
    }

    public int? Buchungsschluessel
    {
      get
      {
        return this.GetNullableInt32(BuchungstransferPositionenItem.BuchungsschluesselFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.BuchungsschluesselFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public int BuchungsschluesselValue
    {
       get
      {
      return this.GetInt32(BuchungstransferPositionenItem.BuchungsschluesselFieldID);
      }
    }

    /// <summary>
    /// Adresse is held as an int?, not a string. Callers that have a textual value must convert it
    /// before assigning.
    /// </summary>
    public int? Adresse
    {
      get
      {
        return this.GetNullableInt32(BuchungstransferPositionenItem.AdresseFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.AdresseFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public int AdresseValue
    {
       get
      {
      return this.GetInt32(BuchungstransferPositionenItem.AdresseFieldID);
      }
    }

    public string KstStelle
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.KstStelleFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.KstStelleFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string KstStelleValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.KstStelleFieldID);
      }
    }

    public string KstStelleGegenKto
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.KstStelleGegenKtoFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.KstStelleGegenKtoFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string KstStelleGegenKtoValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.KstStelleGegenKtoFieldID);
      }
    }

    public string KstTraeger
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.KstTraegerFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.KstTraegerFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string KstTraegerValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.KstTraegerFieldID);
      }
    }

    public string KstTraegerGegenKto
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.KstTraegerGegenKtoFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.KstTraegerGegenKtoFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string KstTraegerGegenKtoValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.KstTraegerGegenKtoFieldID);
      }
    }

    /// <summary>
    /// OpNr is a string column, so it keeps leading zeros or letters that an int property would
    /// drop. It takes no part in the values that Fetch and Delete identify a row by.
    /// </summary>
    public string OpNr
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpNrFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpNrFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpNrValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpNrFieldID);
      }
    }

    public DateTime? OpDatum
    {
      get
      {
        return this.GetNullableDateTime(BuchungstransferPositionenItem.OpDatumFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpDatumFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public DateTime OpDatumValue
    {
       get
      {
      return this.GetDateTime(BuchungstransferPositionenItem.OpDatumFieldID);
      }
    }

    public DateTime? OpFaelligkeit
    {
      get
      {
        return this.GetNullableDateTime(BuchungstransferPositionenItem.OpFaelligkeitFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpFaelligkeitFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public DateTime OpFaelligkeitValue
    {
       get
      {
      return this.GetDateTime(BuchungstransferPositionenItem.OpFaelligkeitFieldID);
      }
    }

    /// <summary>
    /// The Skonto columns come as two independent numbered sets, each with a date, a condition
    /// string and a percentage. This class does not order the two dates or relate either percentage
    /// to OpSkonto.
    /// </summary>
    public DateTime? OpSkontoFaelligkeit1
    {
      get
      {
        return this.GetNullableDateTime(BuchungstransferPositionenItem.OpSkontoFaelligkeit1FieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpSkontoFaelligkeit1FieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public DateTime OpSkontoFaelligkeit1Value
    {
       get
      {
      return this.GetDateTime(BuchungstransferPositionenItem.OpSkontoFaelligkeit1FieldID);
      }
    }

    public DateTime? OpSkontoFaelligkeit2
    {
      get
      {
        return this.GetNullableDateTime(BuchungstransferPositionenItem.OpSkontoFaelligkeit2FieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpSkontoFaelligkeit2FieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public DateTime OpSkontoFaelligkeit2Value
    {
       get
      {
      return this.GetDateTime(BuchungstransferPositionenItem.OpSkontoFaelligkeit2FieldID);
      }
    }

    public string OpZahlungskond
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpZahlungskondFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpZahlungskondFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpZahlungskondValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpZahlungskondFieldID);
      }
    }

    public string OpInkassoart
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpInkassoartFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpInkassoartFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpInkassoartValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpInkassoartFieldID);
      }
    }

    public string OpNettobedingung
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpNettobedingungFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpNettobedingungFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpNettobedingungValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpNettobedingungFieldID);
      }
    }

    public string OpSkontobedingung1
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpSkontobedingung1FieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpSkontobedingung1FieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpSkontobedingung1Value
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpSkontobedingung1FieldID);
      }
    }

    public string OpSkontobedingung2
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpSkontobedingung2FieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpSkontobedingung2FieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpSkontobedingung2Value
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpSkontobedingung2FieldID);
      }
    }

    /// <summary>
    /// The value is stored as a decimal exactly as assigned, with no scaling. The class itself does
    /// not decide whether a stored 2 stands for 2 or for 0.02.
    /// </summary>
    public decimal? OpSkontoprozent1
    {
      get
      {
        return this.GetNullableDecimal(BuchungstransferPositionenItem.OpSkontoprozent1FieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpSkontoprozent1FieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public decimal OpSkontoprozent1Value
    {
       get
      {
      return this.GetDecimal(BuchungstransferPositionenItem.OpSkontoprozent1FieldID);
      }
    }

    public decimal? OpSkontoprozent2
    {
      get
      {
        return this.GetNullableDecimal(BuchungstransferPositionenItem.OpSkontoprozent2FieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpSkontoprozent2FieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public decimal OpSkontoprozent2Value
    {
       get
      {
      return this.GetDecimal(BuchungstransferPositionenItem.OpSkontoprozent2FieldID);
      }
    }

    public string OpKKGesellschaft
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpKKGesellschaftFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpKKGesellschaftFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpKKGesellschaftValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpKKGesellschaftFieldID);
      }
    }

    public string OpKKNummer
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpKKNummerFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpKKNummerFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpKKNummerValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpKKNummerFieldID);
      }
    }

    /// <summary>
    /// OpKKGueltigkeit is held as a short?, not a DateTime, and this class converts nothing on read
    /// or write.
    /// </summary>
    public short? OpKKGueltigkeit
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.OpKKGueltigkeitFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpKKGueltigkeitFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short OpKKGueltigkeitValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.OpKKGueltigkeitFieldID);
      }
    }

    public string OpKKInhaber
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpKKInhaberFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpKKInhaberFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpKKInhaberValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpKKInhaberFieldID);
      }
    }

    public string OpKKGenehmigung
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpKKGenehmigungFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpKKGenehmigungFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpKKGenehmigungValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpKKGenehmigungFieldID);
      }
    }

    public short? OpMahnstufe
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.OpMahnstufeFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpMahnstufeFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short OpMahnstufeValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.OpMahnstufeFieldID);
      }
    }

    public string OpVertreter
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpVertreterFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpVertreterFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpVertreterValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpVertreterFieldID);
      }
    }

    /// <summary>
    /// OpBetrag, OpSkonto and OpProvision are three separate decimal? columns. Nothing here derives
    /// one from another or from the Sollumsatz and Habenumsatz amounts.
    /// </summary>
    public decimal? OpBetrag
    {
      get
      {
        return this.GetNullableDecimal(BuchungstransferPositionenItem.OpBetragFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpBetragFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public decimal OpBetragValue
    {
       get
      {
      return this.GetDecimal(BuchungstransferPositionenItem.OpBetragFieldID);
      }
    }

    public decimal? OpSkonto
    {
      get
      {
        return this.GetNullableDecimal(BuchungstransferPositionenItem.OpSkontoFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpSkontoFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public decimal OpSkontoValue
    {
       get
      {
      return this.GetDecimal(BuchungstransferPositionenItem.OpSkontoFieldID);
      }
    }

    public decimal? OpProvision
    {
      get
      {
        return this.GetNullableDecimal(BuchungstransferPositionenItem.OpProvisionFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpProvisionFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public decimal OpProvisionValue
    {
       get
      {
      return this.GetDecimal(BuchungstransferPositionenItem.OpProvisionFieldID);
      }
    }

    public string OpAuszifferung
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpAuszifferungFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpAuszifferungFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpAuszifferungValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpAuszifferungFieldID);
      }
    }

    public string OpMemo
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpMemoFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpMemoFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpMemoValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpMemoFieldID);
      }
    }

    public string OpReferenz
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpReferenzFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpReferenzFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpReferenzValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpReferenzFieldID);
      }
    }

    public short? OpSteuercode
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.OpSteuercodeFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpSteuercodeFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short OpSteuercodeValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.OpSteuercodeFieldID);
      }
    }

    /// <summary>
    /// This is the only column exposed as a bool, and it has no nullable or Value twin. The setter
    /// writes short −1 for true and short 0 for false. The getter passes GetInt16 to
    /// Convert.ToBoolean, which returns true for any nonzero short. So a stored −1 reads true, a 1
    /// written by other code also reads true, and 0 reads false.
    /// </summary>
    public bool OpAnzahlung
    {
       get
      {
      return Convert.ToBoolean(this.GetInt16(BuchungstransferPositionenItem.OpAnzahlungFieldID));
      }
      set
      {
        // The casts to short matter here. Without them the indexer would receive a boxed int,
        // while the getter reads the column back through GetInt16.
        if (value)
          this[BuchungstransferPositionenItem.OpAnzahlungFieldID] = (short)(-1);
        else
          this[BuchungstransferPositionenItem.OpAnzahlungFieldID] = (short)0;
      }
    }

    public int? OpAufteilung
    {
      get
      {
        return this.GetNullableInt32(BuchungstransferPositionenItem.OpAufteilungFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpAufteilungFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public int OpAufteilungValue
    {
       get
      {
      return this.GetInt32(BuchungstransferPositionenItem.OpAufteilungFieldID);
      }
    }

    /// <summary>
    /// OpZession, OpZessionDatum and OpZessionar are set independently. Assigning a date or a name
    /// does not set OpZession, and clearing OpZession leaves the other two as they were.
    /// </summary>
    public short? OpZession
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.OpZessionFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpZessionFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short OpZessionValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.OpZessionFieldID);
      }
    }

    public DateTime? OpZessionDatum
    {
      get
      {
        return this.GetNullableDateTime(BuchungstransferPositionenItem.OpZessionDatumFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpZessionDatumFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public DateTime OpZessionDatumValue
    {
       get
      {
      return this.GetDateTime(BuchungstransferPositionenItem.OpZessionDatumFieldID);
      }
    }

    public string OpZessionar
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.OpZessionarFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.OpZessionarFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string OpZessionarValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.OpZessionarFieldID);
      }
    }

    public string Akz
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.AkzFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.AkzFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string AkzValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.AkzFieldID);
      }
    }

    public string AkzGegenKto
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.AkzGegenKtoFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.AkzGegenKtoFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string AkzGegenKtoValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.AkzGegenKtoFieldID);
      }
    }

    /// <summary>
    /// Tan is an int? column like the others and is not used by Fetch or Delete.
    /// </summary>
    public int? Tan
    {
      get
      {
        return this.GetNullableInt32(BuchungstransferPositionenItem.TanFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.TanFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public int TanValue
    {
       get
      {
      return this.GetInt32(BuchungstransferPositionenItem.TanFieldID);
      }
    }

    /// <summary>
    /// Journal is a plain short with no nullable form or Value twin, like ID, Stapel and Mandant.
    /// Unlike Stapel and Mandant, neither constructor nor Create assigns it, so a new item returns
    /// whatever GetInt16 yields for an unset field until someone sets it.
    /// </summary>
    public short Journal
    {
      get
      {
        return this.GetInt16(BuchungstransferPositionenItem.JournalFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.JournalFieldID] = value;
      }
    }

    public string MandatsNummer
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.MandatsNummerFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.MandatsNummerFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string MandatsNummerValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.MandatsNummerFieldID);
      }
    }

    public short? Mark
    {
      get
      {
        return this.GetNullableInt16(BuchungstransferPositionenItem.MarkFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.MarkFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short MarkValue
    {
       get
      {
      return this.GetInt16(BuchungstransferPositionenItem.MarkFieldID);
      }
    }

    /// <summary>
    /// StatusText, StatusTextInfo and Status are three separate columns. Setting Status does not
    /// fill either text, and this class attaches no meaning to any particular Status number.
    /// </summary>
    public string StatusText
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.StatusTextFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.StatusTextFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string StatusTextValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.StatusTextFieldID);
      }
    }

    public string StatusTextInfo
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.StatusTextInfoFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.StatusTextInfoFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string StatusTextInfoValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.StatusTextInfoFieldID);
      }
    }

    public int? Status
    {
      get
      {
        return this.GetNullableInt32(BuchungstransferPositionenItem.StatusFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.StatusFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public int StatusValue
    {
       get
      {
      return this.GetInt32(BuchungstransferPositionenItem.StatusFieldID);
      }
    }

    /// <summary>
    /// ImportDateiZeile is an int? that this class only stores and returns. No method here sets it
    /// or relates it to other columns.
    /// </summary>
    public int? ImportDateiZeile
    {
      get
      {
        return this.GetNullableInt32(BuchungstransferPositionenItem.ImportDateiZeileFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.ImportDateiZeileFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public int ImportDateiZeileValue
    {
       get
      {
      return this.GetInt32(BuchungstransferPositionenItem.ImportDateiZeileFieldID);
      }
    }

    /// <summary>
    /// EUUStID and Steuernummer are free strings with no format check. Whatever is assigned is
    /// passed to the indexer unchanged.
    /// </summary>
    public string EUUStID
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.EUUStIDFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.EUUStIDFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string EUUStIDValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.EUUStIDFieldID);
      }
    }

    public string Steuernummer
    {
      get
      {
        return this.GetNullableString(BuchungstransferPositionenItem.SteuernummerFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.SteuernummerFieldID] = value;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string SteuernummerValue
    {
       get
      {
      return this.GetString(BuchungstransferPositionenItem.SteuernummerFieldID);
      }
    }

    /// <summary>
    /// Exposed only as a byte[] with a getter and a setter and no Value twin, since an array
    /// reference can already be null. It carries both HiddenForDataBinding and Browsable(false), so
    /// unlike the other read-write columns it is kept out of property browsers.
    /// </summary>
    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public byte[] Timestamp
    {
       get
      {
      return this.GetBytes(BuchungstransferPositionenItem.TimestampFieldID);
      }
      set
      {
        this[BuchungstransferPositionenItem.TimestampFieldID] = value;
      }
    }

    #endregion

    #region Propertyinfo
    /// <summary>
    /// Returns typeof(BuchungstransferPositionenItem) rather than GetType(). A subclass instance
    /// therefore still reports this class unless it overrides the property again.
    /// </summary>
    public override Type EntityType
    {
      get
      {
        return typeof(BuchungstransferPositionenItem);
      }
    }
    #endregion

    #region Methods

    /// <summary>
    /// Builds a new item with only Stapel and Mandant set and attaches the adapter. Nothing is
    /// fetched or written through the adapter here, and ID and all other columns are left unset.
    /// </summary>
    public static BuchungstransferPositionenItem Create(IEntityAdapter adapter, int stapel, short mandant)
    {
      BuchungstransferPositionenItem result = new BuchungstransferPositionenItem(stapel, mandant);
      // The adapter is assigned after construction because no constructor takes one. This is the
      // only place in the class that sets Adapter on an item.
      result.Adapter = adapter;
      return result;
    }

    /// <summary>
    /// Convenience overload that passes false for uncommittedSnapshot. A caller who needs the flag
    /// set must use the five-argument overload.
    /// </summary>
    public static BuchungstransferPositionenItem Fetch(IEntityAdapter adapter, int iD, int stapel, short mandant)
    {
      return BuchungstransferPositionenItem.Fetch(adapter, iD, stapel, mandant, false);
    }

    /// <summary>
    /// Builds a QueryParameterList from the flag and the three identifying values and passes it to
    /// the list-based overload. For example, Fetch(adapter, 17, 3, 1) sends ID 17, Stapel 3 and
    /// Mandant 1 with UncommittedSnapshot false.
    /// </summary>
    public static BuchungstransferPositionenItem Fetch(IEntityAdapter adapter, int iD, int stapel, short mandant, bool uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // Each clause parameter is keyed by the same constant that the matching property uses, so
      // the query names stay in step with the property mapping.
      parameters.AddClauseParameter(BuchungstransferPositionenItem.IDFieldID, iD);
      parameters.AddClauseParameter(BuchungstransferPositionenItem.StapelFieldID, stapel);
      parameters.AddClauseParameter(BuchungstransferPositionenItem.MandantFieldID, mandant);
      return BuchungstransferPositionenItem.Fetch(adapter, parameters);
    }

    /// <summary>
    /// The lowest-level overload. It adds nothing and leaves it to adapter.Fetch what comes back,
    /// including when no row matches. Callers can pass their own list to filter on other columns by
    /// their FieldID constants.
    /// </summary>
    public static BuchungstransferPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<BuchungstransferPositionenItem>(parameters);
    }

    /// <summary>
    /// Deletes without loading the row first. It builds a stub item carrying only ID, Stapel and
    /// Mandant, passes it to adapter.TryDelete and returns that result's IsSucceeded. The stub's
    /// other columns, Timestamp included, are never filled, and this method adds no throw of its
    /// own.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, int iD, int stapel, short mandant)
    {
      // The stub gets no Adapter assigned. The adapter is supplied directly to TryDelete instead.
      BuchungstransferPositionenItem item = new BuchungstransferPositionenItem(stapel, mandant);
      item.ID = iD;
      return adapter.TryDelete(item).IsSucceeded;
    }
    
    /// <summary>
    /// This override has an empty body, so whenever it is called with a child entity, this item
    /// changes nothing in response.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }

    #endregion
  }
}
