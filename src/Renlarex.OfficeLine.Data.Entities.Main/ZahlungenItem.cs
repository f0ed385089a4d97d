using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Describes an entity item of the Zahlungen table.
  /// </summary>
  [Serializable]
  public class ZahlungenItem : EntityItem
  {

    #region string constants

    public const string TanFieldID = "Tan";

    public const string MandantFieldID = "Mandant";

    public const string AuftragsartFieldID = "Auftragsart";

    public const string LandFieldID = "Land";

    public const string AdresseFieldID = "Adresse";

    public const string MatchcodeFieldID = "Matchcode";

    public const string SaKtoFieldID = "SaKto";

    public const string KstRechnungFieldID = "KstRechnung";

    public const string KstStelleFieldID = "KstStelle";

    public const string KstTraegerFieldID = "KstTraeger";

    public const string ValutaFieldID = "Valuta";

    public const string WkzFieldID = "Wkz";

    public const string ZahlbetragFieldID = "Zahlbetrag";

    public const string VerwendungszweckFieldID = "Verwendungszweck";

    public const string VerwendungszweckvorlageFieldID = "Verwendungszweckvorlage";

    public const string ReferenzFieldID = "Referenz";

    public const string TransaktionsartFieldID = "Transaktionsart";

    public const string BankverbindungFieldID = "Bankverbindung";

    public const string WiederholungFieldID = "Wiederholung";

    public const string WiederholungstagFieldID = "Wiederholungstag";

    public const string LaufzeitFieldID = "Laufzeit";

    public const string LetzteValutaFieldID = "LetzteValuta";

    public const string StapelFieldID = "Stapel";

    public const string FehlerFieldID = "Fehler";

    public const string SchecknummerFieldID = "Schecknummer";

    public const string SchecknummerTmpFieldID = "SchecknummerTmp";

    public const string GesperrtFieldID = "Gesperrt";

    public const string VerarbeitetFieldID = "Verarbeitet";

    public const string GebuchtFieldID = "Gebucht";

    public const string TagFieldID = "Tag";

    public const string SepaMandatIdFieldID = "SepaMandatId";

    public const string VorschlagFieldID = "Vorschlag";

    public const string HausbankFieldID = "Hausbank";

    public const string MandatsNummerFieldID = "MandatsNummer";

    public const string TimestampFieldID = "Timestamp";

    #endregion

    #region construction

    /// <summary>
    /// Initializes a new instance of the <see cref="ZahlungenItem"/> class.
    /// </summary>
    /// <overloads>Supports its initialization.</overloads>
    /// <remarks>Consider using factory method <see cref="Create"/>.</remarks>
    public ZahlungenItem()
      : base()
    {
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="ZahlungenItem"/> class
    /// using initial values for the primary key.
    /// </summary>
    /// <param name="tan">The value for the <c> Tan </c> field.</param>
    /// <param name="mandant">The value for the <c> Mandant </c> field.</param>
    /// <remarks>Consider using factory method <see cref="Create"/>.</remarks>
    public ZahlungenItem(int tan, short mandant)
      : this()
    {
      // Sets both parts of the composite key, Tan together with Mandant.
      this.Tan = tan;
      this.Mandant = mandant;
    }

    /// <summary>
    /// Initializes a new instance of the <see cref="ZahlungenItem"/> class which
    /// is a prototype of the specified instance.
    /// </summary>
    /// <param name="source">The source object to prototype.</param>
    public ZahlungenItem(ZahlungenItem source)
      : base()
    {
      // Copies every field from the source, then clears the Tan key so the prototype never carries
      // the source's key. Keep this order: if Clone ran after the reset, it would copy the source
      // Tan back in.
      base.Clone(source);
      // Zero is also what the Tan getter returns for a Null value, so a prototype cannot be told
      // apart from an unkeyed item by Tan alone. Callers must assign a key before the copy can
      // stand as a record of its own.
      this.Tan = 0;
    }

    #endregion

    #region field accessors

    /// <summary>
    /// Gets or sets the <c> Tan </c> field value.
    /// </summary>
    /// <value>A <see cref="int"/> containing the value.
    /// Returns 0 (zero) in case of a Null value.</value>
    public int Tan
    {
      // Tan is part of the key. A Null value reads as 0, which is the same value the copy
      // constructor assigns to a fresh prototype.
      get { return base.GetInt32(ZahlungenItem.TanFieldID); }
      set { this[ZahlungenItem.TanFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the <c> Mandant </c> field value.
    /// </summary>
    /// <value>A <see cref="short"/> containing the value.
    /// Returns 0 (zero) in case of a Null value.</value>
    public short Mandant
    {
      // Mandant is the second part of the composite key. A Null value reads as 0.
      get { return base.GetInt16(ZahlungenItem.MandantFieldID); }
      set { this[ZahlungenItem.MandantFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the <c> Auftragsart </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;short&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public short? Auftragsart
    {
      get { return base.GetNullableInt16(ZahlungenItem.AuftragsartFieldID); }
      set { this[ZahlungenItem.AuftragsartFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Auftragsart </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="short"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public short AuftragsartValue
    {
      // Returns 0 for a Null value, so callers cannot tell Null apart from a stored 0 through this
      // getter; use Auftragsart to make that distinction.
      get { return base.GetInt16(ZahlungenItem.AuftragsartFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Land </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;short&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public short? Land
    {
      get { return base.GetNullableInt16(ZahlungenItem.LandFieldID); }
      set { this[ZahlungenItem.LandFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Land </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="short"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public short LandValue
    {
      get { return base.GetInt16(ZahlungenItem.LandFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Adresse </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;int&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public int? Adresse
    {
      get { return base.GetNullableInt32(ZahlungenItem.AdresseFieldID); }
      set { this[ZahlungenItem.AdresseFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Adresse </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="int"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public int AdresseValue
    {
      get { return base.GetInt32(ZahlungenItem.AdresseFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Matchcode </c> field value.
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public string Matchcode
    {
      get { return base.GetNullableString(ZahlungenItem.MatchcodeFieldID); }
      set { this[ZahlungenItem.MatchcodeFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Matchcode </c> field. In case of a Null value,
    /// returns an empty string "".
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public string MatchcodeValue
    {
      get { return base.GetString(ZahlungenItem.MatchcodeFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> SaKto </c> field value.
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public string SaKto
    {
      get { return base.GetNullableString(ZahlungenItem.SaKtoFieldID); }
      set { this[ZahlungenItem.SaKtoFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> SaKto </c> field. In case of a Null value,
    /// returns an empty string "".
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public string SaKtoValue
    {
      get { return base.GetString(ZahlungenItem.SaKtoFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> KstRechnung </c> field value.
    /// </summary>
    /// <value>A bool containing the value.</value>
    public bool KstRechnung
    {
      // The getter reads a Null column as 0 and so returns false, which means Null and an explicit
      // 0 cannot be told apart through this property. Any non-zero short reads as true, so both -1
      // and 1 become true.
      get { return Convert.ToBoolean(base.GetInt16(ZahlungenItem.KstRechnungFieldID)); }
      set
      {
        if(value == true)
        {
          // True is stored as the short -1, not 1. The getter only tests for non-zero, so rows
          // holding 1 still read as true, but this setter always writes -1 and never 1. Code that
          // compares the raw column against 1 will miss rows written here.
          this[ZahlungenItem.KstRechnungFieldID] = (short)-1;
        }
        else
        {
          this[ZahlungenItem.KstRechnungFieldID] = (short)0;
        }
      }
    }

    /// <summary>
    /// Gets or sets the <c> KstStelle </c> field value.
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public string KstStelle
    {
      get { return base.GetNullableString(ZahlungenItem.KstStelleFieldID); }
      set { this[ZahlungenItem.KstStelleFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> KstStelle </c> field. In case of a Null value,
    /// returns an empty string "".
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public string KstStelleValue
    {
      get { return base.GetString(ZahlungenItem.KstStelleFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> KstTraeger </c> field value.
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public string KstTraeger
    {
      get { return base.GetNullableString(ZahlungenItem.KstTraegerFieldID); }
      set { this[ZahlungenItem.KstTraegerFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> KstTraeger </c> field. In case of a Null value,
    /// returns an empty string "".
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public string KstTraegerValue
    {
      get { return base.GetString(ZahlungenItem.KstTraegerFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Valuta </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;DateTime&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public System.DateTime? Valuta
    {
      get { return base.GetNullableDateTime(ZahlungenItem.ValutaFieldID); }
      set { this[ZahlungenItem.ValutaFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Valuta </c> field. In case of a Null value,
    /// returns <see cref="DateTime.MinValue"/>.
    /// </summary>
    /// <value>A <see cref="DateTime"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public System.DateTime ValutaValue
    {
      // Returns DateTime.MinValue for a Null value. Any check for an unset date through this
      // getter must compare against MinValue, not null.
      get { return base.GetDateTime(ZahlungenItem.ValutaFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Wkz </c> field value.
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public string Wkz
    {
      get { return base.GetNullableString(ZahlungenItem.WkzFieldID); }
      set { this[ZahlungenItem.WkzFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Wkz </c> field. In case of a Null value,
    /// returns an empty string "".
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public string WkzValue
    {
      get { return base.GetString(ZahlungenItem.WkzFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Zahlbetrag </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;decimal&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public decimal? Zahlbetrag
    {
      get { return base.GetNullableDecimal(ZahlungenItem.ZahlbetragFieldID); }
      set { this[ZahlungenItem.ZahlbetragFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Zahlbetrag </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="decimal"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public decimal ZahlbetragValue
    {
      // Returns 0 for a Null value, so an amount that was never set reads the same as an amount of
      // exactly zero.
      get { return base.GetDecimal(ZahlungenItem.ZahlbetragFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Verwendungszweck </c> field value.
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public string Verwendungszweck
    {
      get { return base.GetNullableString(ZahlungenItem.VerwendungszweckFieldID); }
      set { this[ZahlungenItem.VerwendungszweckFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Verwendungszweck </c> field. In case of a Null value,
    /// returns an empty string "".
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public string VerwendungszweckValue
    {
      get { return base.GetString(ZahlungenItem.VerwendungszweckFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Verwendungszweckvorlage </c> field value.
    /// </summary>
    /// <value>A bool containing the value.</value>
    public bool Verwendungszweckvorlage
    {
      // Uses the same encoding as KstRechnung: -1 for true, 0 for false, and Null read back as
      // false. The setter never writes Null, so once this property is assigned, the column holds
      // Null no longer.
      get { return Convert.ToBoolean(base.GetInt16(ZahlungenItem.VerwendungszweckvorlageFieldID)); }
      set
      {
        if(value == true)
        {
          // -1 is kept as the true value so that rows written here match the encoding of the other
          // flag columns in this class.
          this[ZahlungenItem.VerwendungszweckvorlageFieldID] = (short)-1;
        }
        else
        {
          this[ZahlungenItem.VerwendungszweckvorlageFieldID] = (short)0;
        }
      }
    }

    /// <summary>
    /// Gets or sets the <c> Referenz </c> field value.
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public string Referenz
    {
      get { return base.GetNullableString(ZahlungenItem.ReferenzFieldID); }
      set { this[ZahlungenItem.ReferenzFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Referenz </c> field. In case of a Null value,
    /// returns an empty string "".
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public string ReferenzValue
    {
      get { return base.GetString(ZahlungenItem.ReferenzFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Transaktionsart </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;short&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public short? Transaktionsart
    {
      get { return base.GetNullableInt16(ZahlungenItem.TransaktionsartFieldID); }
      set { this[ZahlungenItem.TransaktionsartFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Transaktionsart </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="short"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public short TransaktionsartValue
    {
      get { return base.GetInt16(ZahlungenItem.TransaktionsartFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Bankverbindung </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;int&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public int? Bankverbindung
    {
      get { return base.GetNullableInt32(ZahlungenItem.BankverbindungFieldID); }
      set { this[ZahlungenItem.BankverbindungFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Bankverbindung </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="int"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public int BankverbindungValue
    {
      get { return base.GetInt32(ZahlungenItem.BankverbindungFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Wiederholung </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;short&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public short? Wiederholung
    {
      get { return base.GetNullableInt16(ZahlungenItem.WiederholungFieldID); }
      set { this[ZahlungenItem.WiederholungFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Wiederholung </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="short"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public short WiederholungValue
    {
      get { return base.GetInt16(ZahlungenItem.WiederholungFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Wiederholungstag </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;short&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public short? Wiederholungstag
    {
      get { return base.GetNullableInt16(ZahlungenItem.WiederholungstagFieldID); }
      set { this[ZahlungenItem.WiederholungstagFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Wiederholungstag </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="short"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public short WiederholungstagValue
    {
      get { return base.GetInt16(ZahlungenItem.WiederholungstagFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Laufzeit </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;DateTime&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public System.DateTime? Laufzeit
    {
      get { return base.GetNullableDateTime(ZahlungenItem.LaufzeitFieldID); }
      set { this[ZahlungenItem.LaufzeitFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Laufzeit </c> field. In case of a Null value,
    /// returns <see cref="DateTime.MinValue"/>.
    /// </summary>
    /// <value>A <see cref="DateTime"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public System.DateTime LaufzeitValue
    {
      get { return base.GetDateTime(ZahlungenItem.LaufzeitFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> LetzteValuta </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;DateTime&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public System.DateTime? LetzteValuta
    {
      get { return base.GetNullableDateTime(ZahlungenItem.LetzteValutaFieldID); }
      set { this[ZahlungenItem.LetzteValutaFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> LetzteValuta </c> field. In case of a Null value,
    /// returns <see cref="DateTime.MinValue"/>.
    /// </summary>
    /// <value>A <see cref="DateTime"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public System.DateTime LetzteValutaValue
    {
      get { return base.GetDateTime(ZahlungenItem.LetzteValutaFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Stapel </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;int&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public int? Stapel
    {
      get { return base.GetNullableInt32(ZahlungenItem.StapelFieldID); }
      set { this[ZahlungenItem.StapelFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Stapel </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="int"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public int StapelValue
    {
      get { return base.GetInt32(ZahlungenItem.StapelFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Fehler </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;int&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public int? Fehler
    {
      get { return base.GetNullableInt32(ZahlungenItem.FehlerFieldID); }
      set { this[ZahlungenItem.FehlerFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Fehler </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="int"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public int FehlerValue
    {
      get { return base.GetInt32(ZahlungenItem.FehlerFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Schecknummer </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;decimal&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public decimal? Schecknummer
    {
      get { return base.GetNullableDecimal(ZahlungenItem.SchecknummerFieldID); }
      set { this[ZahlungenItem.SchecknummerFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Schecknummer </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="decimal"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public decimal SchecknummerValue
    {
      get { return base.GetDecimal(ZahlungenItem.SchecknummerFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> SchecknummerTmp </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;decimal&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public decimal? SchecknummerTmp
    {
      get { return base.GetNullableDecimal(ZahlungenItem.SchecknummerTmpFieldID); }
      set { this[ZahlungenItem.SchecknummerTmpFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> SchecknummerTmp </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="decimal"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public decimal SchecknummerTmpValue
    {
      get { return base.GetDecimal(ZahlungenItem.SchecknummerTmpFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Gesperrt </c> field value.
    /// </summary>
    /// <value>A bool containing the value.</value>
    public bool Gesperrt
    {
      // Gesperrt, Verarbeitet and Gebucht all share the -1/0 encoding. A Null value in the column
      // reads as false, the same as an explicit 0.
      get { return Convert.ToBoolean(base.GetInt16(ZahlungenItem.GesperrtFieldID)); }
      set
      {
        if(value == true)
        {
          // Writes -1 for true. This matches KstRechnung and the other flag setters, so all flag
          // columns of a record stay consistent.
          this[ZahlungenItem.GesperrtFieldID] = (short)-1;
        }
        else
        {
          this[ZahlungenItem.GesperrtFieldID] = (short)0;
        }
      }
    }

    /// <summary>
    /// Gets or sets the <c> Verarbeitet </c> field value.
    /// </summary>
    /// <value>A bool containing the value.</value>
    public bool Verarbeitet
    {
      // Null reads as false. An item that has never had this flag assigned therefore reports
      // false, even though the column itself may still hold Null.
      get { return Convert.ToBoolean(base.GetInt16(ZahlungenItem.VerarbeitetFieldID)); }
      set
      {
        if(value == true)
        {
          this[ZahlungenItem.VerarbeitetFieldID] = (short)-1;
        }
        else
        {
          this[ZahlungenItem.VerarbeitetFieldID] = (short)0;
        }
      }
    }

    /// <summary>
    /// Gets or sets the <c> Gebucht </c> field value.
    /// </summary>
    /// <value>A bool containing the value.</value>
    public bool Gebucht
    {
      // Null reads as false, exactly as for the other flags. Assigning false stores an explicit 0,
      // never Null.
      get { return Convert.ToBoolean(base.GetInt16(ZahlungenItem.GebuchtFieldID)); }
      set
      {
        if(value == true)
        {
          this[ZahlungenItem.GebuchtFieldID] = (short)-1;
        }
        else
        {
          this[ZahlungenItem.GebuchtFieldID] = (short)0;
        }
      }
    }

    /// <summary>
    /// Gets or sets the <c> Tag </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;int&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public int? Tag
    {
      get { return base.GetNullableInt32(ZahlungenItem.TagFieldID); }
      set { this[ZahlungenItem.TagFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Tag </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="int"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public int TagValue
    {
      get { return base.GetInt32(ZahlungenItem.TagFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> SepaMandatId </c> field value.
    /// </summary>
    /// <value>A <see cref="Nullable&lt;int&gt;"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public int? SepaMandatId
    {
      get { return base.GetNullableInt32(ZahlungenItem.SepaMandatIdFieldID); }
      set { this[ZahlungenItem.SepaMandatIdFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> SepaMandatId </c> field. In case of a Null value,
    /// returns 0 (zero).
    /// </summary>
    /// <value>A <see cref="int"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public int SepaMandatIdValue
    {
      get { return base.GetInt32(ZahlungenItem.SepaMandatIdFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Vorschlag </c> field value.
    /// </summary>
    /// <value>A <see cref="int"/> containing the value.
    /// Returns 0 (zero) in case of a Null value.</value>
    public int Vorschlag
    {
      // Unlike most columns, Vorschlag is exposed only as a plain int, with no nullable form: a
      // Null value in the column reads as 0.
      get { return base.GetInt32(ZahlungenItem.VorschlagFieldID); }
      set { this[ZahlungenItem.VorschlagFieldID] = value; }
    }

    /// <summary>
    /// Gets or sets the <c> Hausbank </c> field value.
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public string Hausbank
    {
      get { return base.GetNullableString(ZahlungenItem.HausbankFieldID); }
      set { this[ZahlungenItem.HausbankFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> Hausbank </c> field. In case of a Null value,
    /// returns an empty string "".
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public string HausbankValue
    {
      get { return base.GetString(ZahlungenItem.HausbankFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> MandatsNummer </c> field value.
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.
    /// Returns <c>null</c> in case of a Null value.</value>
    public string MandatsNummer
    {
      get { return base.GetNullableString(ZahlungenItem.MandatsNummerFieldID); }
      set { this[ZahlungenItem.MandatsNummerFieldID] = value; }
    }

    /// <summary>
    /// Gets the value of the <c> MandatsNummer </c> field. In case of a Null value,
    /// returns an empty string "".
    /// </summary>
    /// <value>A <see cref="string"/> containing the value.</value>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public string MandatsNummerValue
    {
      get { return base.GetString(ZahlungenItem.MandatsNummerFieldID); }
    }

    /// <summary>
    /// Gets or sets the <c> Timestamp </c> field value.
    /// </summary>
    [HiddenForDataBindingAttribute()]
    [System.ComponentModel.Browsable(false)]
    public byte[] Timestamp
    {
      // Unlike the other accessors, this one has no paired Value getter and no stated Null
      // mapping; what it returns for a Null column depends on GetBytes.
      get { return (byte[])base.GetBytes(ZahlungenItem.TimestampFieldID); }
      set { this[ZahlungenItem.TimestampFieldID] = value; }
    }

    #endregion

    #region EntityItem overrides
        
    /// <summary>
    /// Gets the entity type of this instance.
    /// </summary>
    /// <value>The <see cref="System.Type"/> of this instance.</value>
    public override System.Type EntityType
    {
      // Reports the concrete type rather than the runtime type, so a subclass of this item still
      // reports ZahlungenItem.
      get { return typeof(ZahlungenItem); }
    }

    #endregion

    #region convenience methods

    /// <summary>
    /// Creates a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.ZahlungenItem"/> 
    /// class and associates an IEntityAdapter implementation with it.
    /// </summary>
    /// <param name="adapter">The adapter to use with the item.</param>
    /// <param name="tan">The value for the <c> Tan </c> field.</param>
    /// <param name="mandant">The value for the <c> Mandant </c> field.</param>
    /// <returns>A new <see cref="ZahlungenItem"/> instance.</returns>
    [System.Diagnostics.DebuggerStepThrough]
    public static ZahlungenItem Create(IEntityAdapter adapter, int tan, short mandant)
    {
      // The adapter is attached after the key fields are set, and only Tan and Mandant are filled
      // in. All other fields keep whatever the base constructor leaves them with.
      return new ZahlungenItem(tan, mandant) { Adapter = adapter };
    }
        
    /// <summary>
    /// Fetches a record of Zahlungen using the specified IEntityAdapter.
    /// </summary>
    /// <param name="adapter">The adapter to use when fetching the data.</param>
    /// <param name="tan">The value of the primary key field <c> Tan </c>.</param>
    /// <param name="mandant">The value of the primary key field <c> Mandant </c>.</param>
    /// <returns>A <see cref="ZahlungenItem"/>.
    /// Returns <c>null</c> if record does not exist.</returns>
    [System.Diagnostics.DebuggerStepThrough]
    public static ZahlungenItem Fetch(IEntityAdapter adapter, int tan, short mandant)
    {
      // Defaults uncommittedSnapshot to false.
      return Fetch(adapter, tan, mandant, false);
    }
        
    /// <summary>
    /// Fetches a record of Zahlungen using the specified IEntityAdapter.
    /// </summary>
    /// <param name="adapter">The adapter to use when fetching the data.</param>
    /// <param name="tan">The value of the primary key field <c> Tan </c>.</param>
    /// <param name="mandant">The value of the primary key field <c> Mandant </c>.</param>
    /// <param name="uncommittedSnapshot">A bool indicating whether the
    /// uncommittedSnapshot option is set.</param>
    /// <returns>A <see cref="ZahlungenItem"/>.
    /// Returns <c>null</c> if record does not exist.</returns>
    [System.Diagnostics.DebuggerStepThrough]
    public static ZahlungenItem Fetch(IEntityAdapter adapter, int tan, short mandant, bool uncommittedSnapshot)
    {            
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;
      // Both key parts are added as clause parameters, one for Tan and one for Mandant. Leaving
      // out either of them would turn the lookup into a match on a partial key.
      parameters.AddClauseParameter(ZahlungenItem.TanFieldID, tan);
      parameters.AddClauseParameter(ZahlungenItem.MandantFieldID, mandant);
      return Fetch(adapter, parameters);
    }
        
    /// <summary>
    /// Fetches one record of Zahlungen using the specified 
    /// IEntityAdapter and query parameters.
    /// </summary>
    /// <param name="adapter">The adapter to use when fetching the data.</param>
    /// <param name="parameters">The query parameters.</param>
    /// <returns>A <see cref="ZahlungenItem"/>.
    /// Returns <c>null</c> if record does not exist.</returns>
    [System.Diagnostics.DebuggerStepThrough]
    public static ZahlungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      // The result of the fetch is cast directly, so whatever the adapter returns for a missing
      // record reaches the caller unchanged.
      return (ZahlungenItem)(adapter.Fetch<ZahlungenItem>(parameters));
    }
        
    /// <summary>
    /// Deletes a record from Zahlungen using the specified IEntityAdapter. 
    /// If record does not exist, no error is returned.
    /// </summary>
    /// <param name="adapter">The adapter to use when fetching the data.</param>
    /// <param name="tan">The value of the primary key field <c> Tan </c>.</param>
    /// <param name="mandant">The value of the primary key field <c> Mandant </c>.</param>
    /// <returns>True in case of a successful delete, otherwise false.</returns>
    [System.Diagnostics.DebuggerStepThrough]
    public static bool Delete(IEntityAdapter adapter, int tan, short mandant)
    {
      // Builds an item that carries only the key fields, with Tan and Mandant set from the
      // arguments. The delete therefore depends on the key alone and needs no prior fetch.
      ZahlungenItem itemToDelete = new ZahlungenItem(tan, mandant);
      // Returns true only when IsSucceeded is exactly true; any other outcome, including a failed
      // delete, yields false.
      return (adapter.TryDelete(itemToDelete).IsSucceeded == true);
    }
        

    #endregion


    /// <summary>
    /// Empty override: this item keeps no data that is constrained by child entities.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }
  }
}
