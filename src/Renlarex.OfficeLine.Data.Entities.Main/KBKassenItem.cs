/*
 * Models one record keyed by Kasse and Mandant, with an account, a currency field, an opening
 * date, a decimal balance, limits, flags and a memo, all held in the base EntityItem by field
 * name. Flags are stored as short numbers. Create attaches an adapter to a new keyed item, the
 * Fetch overloads build clause parameters for adapter.Fetch, and Delete sends a key-only instance
 * to adapter.TryDelete.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class KBKassenItem : EntityItem
  {
    /// <summary>
    /// Field names for the accessors; the accessors repeat them as literals, so both must be
    /// renamed together.
    /// </summary>
    public const string KasseFieldID = "Kasse";
    public const string MandantFieldID = "Mandant";
    public const string BezeichnungFieldID = "Bezeichnung";
    public const string SaKtoFieldID = "SaKto";
    public const string WkzFieldID = "Wkz";
    public const string EroeffnungsdatumFieldID = "Eroeffnungsdatum";
    public const string BestandFieldID = "Bestand";
    public const string NegativerBestandZulaessigFieldID = "NegativerBestandZulaessig";
    public const string BuchungskreisFieldID = "Buchungskreis";
    public const string SitzungsnameFieldID = "Sitzungsname";
    public const string GedrucktBisFieldID = "GedrucktBis";
    public const string ReweUebergabeBisFieldID = "ReweUebergabeBis";
    public const string MemoFieldID = "Memo";
    public const string AktivFieldID = "Aktiv";
    public const string TimestampFieldID = "Timestamp";

    public KBKassenItem()
    {
    }

    /// <summary>
    /// Sets only Kasse and Mandant; all other fields stay unset.
    /// </summary>
    public KBKassenItem(string kasse, short mandant)
    {
      this.Kasse = kasse;
      this.Mandant = mandant;
    }

    public KBKassenItem(KBKassenItem source) => this.Clone((EntityItem) source);

    public string Kasse
    {
      get => this.GetString("Kasse");
      set => this["Kasse"] = (object) value;
    }

    public short Mandant
    {
      get => this.GetInt16("Mandant");
      set => this["Mandant"] = (object) value;
    }

    public string Bezeichnung
    {
      get => this.GetString("Bezeichnung");
      set => this["Bezeichnung"] = (object) value;
    }

    public string SaKto
    {
      get => this.GetString("SaKto");
      set => this["SaKto"] = (object) value;
    }

    /// <summary>
    /// Nullable read; WkzValue reads the same field through the plain GetString and is hidden from
    /// binding and property grids.
    /// </summary>
    public string Wkz
    {
      get => this.GetNullableString("Wkz");
      set => this["Wkz"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string WkzValue => this.GetString("Wkz");

    /// <summary>
    /// Nullable date; EroeffnungsdatumValue reads it through GetDateTime as a non-nullable
    /// DateTime.
    /// </summary>
    public DateTime? Eroeffnungsdatum
    {
      get => this.GetNullableDateTime("Eroeffnungsdatum");
      set => this["Eroeffnungsdatum"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public DateTime EroeffnungsdatumValue => this.GetDateTime("Eroeffnungsdatum");

    /// <summary>
    /// Read with GetDecimal and has no nullable twin.
    /// </summary>
    public decimal Bestand
    {
      get => this.GetDecimal("Bestand");
      set => this["Bestand"] = (object) value;
    }

    /// <summary>
    /// Short-encoded flag: true writes -1 and false writes 0; any nonzero stored value reads as
    /// true through Convert.ToBoolean.
    /// </summary>
    public bool NegativerBestandZulaessig
    {
      get => Convert.ToBoolean(this.GetInt16("NegativerBestandZulaessig"));
      set
      {
        if (value)
          this["NegativerBestandZulaessig"] = (object) (short) -1;
        else
          this["NegativerBestandZulaessig"] = (object) (short) 0;
      }
    }

    public short Buchungskreis
    {
      get => this.GetInt16("Buchungskreis");
      set => this["Buchungskreis"] = (object) value;
    }

    public string Sitzungsname
    {
      get => this.GetString("Sitzungsname");
      set => this["Sitzungsname"] = (object) value;
    }

    /// <summary>
    /// Nullable int; GedrucktBisValue reads the same field through GetInt32.
    /// </summary>
    public int? GedrucktBis
    {
      get => this.GetNullableInt32("GedrucktBis");
      set => this["GedrucktBis"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public int GedrucktBisValue => this.GetInt32("GedrucktBis");

    /// <summary>
    /// Same nullable/Value pairing as GedrucktBis.
    /// </summary>
    public int? ReweUebergabeBis
    {
      get => this.GetNullableInt32("ReweUebergabeBis");
      set => this["ReweUebergabeBis"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public int ReweUebergabeBisValue => this.GetInt32("ReweUebergabeBis");

    public string Memo
    {
      get => this.GetNullableString("Memo");
      set => this["Memo"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string MemoValue => this.GetString("Memo");

    /// <summary>
    /// Same -1/0 short encoding as NegativerBestandZulaessig.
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

    public override Type EntityType => typeof (KBKassenItem);

    /// <summary>
    /// Builds a keyed item and attaches the adapter; no adapter call is made.
    /// </summary>
    public static KBKassenItem Create(IEntityAdapter adapter, string kasse, short mandant) => new KBKassenItem(kasse, mandant)
    {
      Adapter = adapter
    };

    public static KBKassenItem Fetch(IEntityAdapter adapter, string kasse, short mandant) => KBKassenItem.Fetch(adapter, kasse, mandant, false);

    /// <summary>
    /// Equality clauses for Kasse then Mandant plus the uncommittedSnapshot flag; the
    /// three-argument overload passes false.
    /// </summary>
    public static KBKassenItem Fetch(
      IEntityAdapter adapter,
      string kasse,
      short mandant,
      bool uncommittedSnapshot)
    {
      return KBKassenItem.Fetch(adapter, new QueryParameterList()
      {
        UncommittedSnapshot = uncommittedSnapshot
      }.AddClauseParameter("Kasse", (object) kasse).AddClauseParameter("Mandant", (object) mandant));
    }

    public static KBKassenItem Fetch(
      IEntityAdapter adapter,
      QueryParameterList parameters)
    {
      return adapter.Fetch<KBKassenItem>(parameters);
    }

    /// <summary>
    /// A key-only instance identifies the row; true only when the adapter's outcome reports
    /// IsSucceeded.
    /// </summary>
    public static bool Delete(IEntityAdapter adapter, string kasse, short mandant) => adapter.TryDelete((IEntityItem) new KBKassenItem(kasse, mandant)).IsSucceeded;

    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }
  }
}
