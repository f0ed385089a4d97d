/*
 * Models one record keyed by Belegart and Mandant, holding a description, an offset account, cost
 * fields, tax fields, a type, a memo and two flags, all kept in the base EntityItem and reached by
 * field name. Create, the Fetch chain and Delete follow the same route as the other entities: key
 * values become clause parameters or a key-only instance, which the adapter then handles. Flags
 * are stored as short numbers and converted in the property bodies.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main { 
  [Serializable]
  public class KBBelegartenItem : EntityItem
  {
    /// <summary>
    /// Field names for the accessors; the accessors use the same strings as literals, so both must
    /// change together.
    /// </summary>
    public const string BelegartFieldID = "Belegart";
    public const string MandantFieldID = "Mandant";
    public const string BezeichnungFieldID = "Bezeichnung";
    public const string GegenkontoFieldID = "Gegenkonto";
    public const string KstTraegerFieldID = "KstTraeger";
    public const string KstStelleFieldID = "KstStelle";
    public const string TypFieldID = "Typ";
    public const string BuchungstextFieldID = "Buchungstext";
    public const string SteuercodeFieldID = "Steuercode";
    public const string SteuerartFieldID = "Steuerart";
    public const string IstVersteuerteAnzahlungFieldID = "IstVersteuerteAnzahlung";
    public const string MemoFieldID = "Memo";
    public const string AktivFieldID = "Aktiv";
    public const string TimestampFieldID = "Timestamp";

    public KBBelegartenItem()
    {
    }

    /// <summary>
    /// Sets only Belegart and Mandant; the other fields stay unset.
    /// </summary>
    public KBBelegartenItem(string belegart, short mandant)
    {
      this.Belegart = belegart;
      this.Mandant = mandant;
    }

    public KBBelegartenItem(KBBelegartenItem source) => this.Clone((EntityItem) source);

    public string Belegart
    {
      get => this.GetString("Belegart");
      set => this["Belegart"] = (object) value;
    }

    public short Mandant
    {
      get => this.GetInt16("Mandant");
      set => this["Mandant"] = (object) value;
    }

    public string Bezeichnung
    {
      // Bezeichnung, Gegenkonto and Typ read through GetString and, unlike the optional fields
      // below, have no nullable or Value twin.
      get => this.GetString("Bezeichnung");
      set => this["Bezeichnung"] = (object) value;
    }

    public string Gegenkonto
    {
      get => this.GetString("Gegenkonto");
      set => this["Gegenkonto"] = (object) value;
    }

    /// <summary>
    /// Optional fields come in pairs: this property reads through a nullable getter, and a matching
    /// Value property, hidden by its attributes from data binding and property grids, reads the
    /// same field through the plain getter.
    /// </summary>
    public string KstTraeger
    {
      get => this.GetNullableString("KstTraeger");
      set => this["KstTraeger"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string KstTraegerValue => this.GetString("KstTraeger");

    public string KstStelle
    {
      get => this.GetNullableString("KstStelle");
      set => this["KstStelle"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string KstStelleValue => this.GetString("KstStelle");

    public string Typ
    {
      get => this.GetString("Typ");
      set => this["Typ"] = (object) value;
    }

    public string Buchungstext
    {
      get => this.GetNullableString("Buchungstext");
      set => this["Buchungstext"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string BuchungstextValue => this.GetString("Buchungstext");

    /// <summary>
    /// Nullable short; SteuercodeValue reads the same field through GetInt16 as a plain short.
    /// </summary>
    public short? Steuercode
    {
      get => this.GetNullableInt16("Steuercode");
      set => this["Steuercode"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public short SteuercodeValue => this.GetInt16("Steuercode");

    public string Steuerart
    {
      get => this.GetNullableString("Steuerart");
      set => this["Steuerart"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string SteuerartValue => this.GetString("Steuerart");

    /// <summary>
    /// Stored as a short: true writes -1 and false writes 0. Reading uses Convert.ToBoolean, so any
    /// nonzero value counts as true; a stored 1 reads true, and writing that back stores -1.
    /// </summary>
    public bool IstVersteuerteAnzahlung
    {
      get => Convert.ToBoolean(this.GetInt16("IstVersteuerteAnzahlung"));
      set
      {
        if (value)
          this["IstVersteuerteAnzahlung"] = (object) (short) -1;
        else
          this["IstVersteuerteAnzahlung"] = (object) (short) 0;
      }
    }

    public string Memo
    {
      get => this.GetNullableString("Memo");
      set => this["Memo"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string MemoValue => this.GetString("Memo");

    /// <summary>
    /// Same -1/0 short encoding as IstVersteuerteAnzahlung.
    /// </summary>
    public bool Aktiv
    {
      get => Convert.ToBoolean(this.GetInt16("Aktiv"));
      set
      {
        if (value)
          this["Aktiv"] = (object) (short) -1;
        else
          this["Aktiv"] = (object) (short) 0;
      }
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public byte[] Timestamp
    {
      get => this.GetBytes("Timestamp");
      set => this["Timestamp"] = (object) value;
    }

    public override Type EntityType => typeof (KBBelegartenItem);

    /// <summary>
    /// Builds a keyed item and attaches the adapter; no adapter call happens here.
    /// </summary>
    public static KBBelegartenItem Create(IEntityAdapter adapter, string belegart, short mandant) => new KBBelegartenItem(belegart, mandant)
    {
      Adapter = adapter
    };

    public static KBBelegartenItem Fetch(IEntityAdapter adapter, string belegart, short mandant) => KBBelegartenItem.Fetch(adapter, belegart, mandant, false);

    /// <summary>
    /// Adds equality clauses for Belegart then Mandant and carries uncommittedSnapshot; the
    /// three-argument overload passes false.
    /// </summary>
    public static KBBelegartenItem Fetch(
      IEntityAdapter adapter,
      string belegart,
      short mandant,
      bool uncommittedSnapshot)
    {
      return KBBelegartenItem.Fetch(adapter, new QueryParameterList()
      {
        UncommittedSnapshot = uncommittedSnapshot
      }.AddClauseParameter("Belegart", (object) belegart).AddClauseParameter("Mandant", (object) mandant));
    }

    public static KBBelegartenItem Fetch(
      IEntityAdapter adapter,
      QueryParameterList parameters)
    {
      return adapter.Fetch<KBBelegartenItem>(parameters);
    }

    /// <summary>
    /// A key-only instance identifies the row; true only when the adapter's outcome reports
    /// IsSucceeded.
    /// </summary>
    public static bool Delete(
      IEntityAdapter adapter,
      string belegart,
      short mandant)
    {
      return adapter.TryDelete((IEntityItem) new KBBelegartenItem(belegart, mandant)).IsSucceeded;
    }

    /// <summary>
    /// Empty override: no constrained data is updated for child entities.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }
  }
}
