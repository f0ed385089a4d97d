/*
 * Models one record keyed by ZaehllisteID, Mandant and Zaehler as an EntityItem whose properties
 * read and write named fields through the base indexer and typed getters. Create attaches an
 * adapter to a new keyed item. The Fetch overloads narrow from key values to a QueryParameterList,
 * and only the last one calls adapter.Fetch, so they must stay in step. Delete passes a key-only
 * instance to adapter.TryDelete.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class IVZaehlergruppenHistorieItem : EntityItem
  {
    /// <summary>
    /// Field names for the accessors below; the accessors repeat these strings as literals, so
    /// renaming a field means changing both places.
    /// </summary>
    public const string ZaehllisteIDFieldID = "ZaehllisteID";
    public const string MandantFieldID = "Mandant";
    public const string ZaehlerFieldID = "Zaehler";
    public const string ZaehlerbezeichnungFieldID = "Zaehlerbezeichnung";
    public const string TimestampFieldID = "Timestamp";

    public IVZaehlergruppenHistorieItem()
    {
    }

    /// <summary>
    /// Sets only the three key fields; every other field is left unset.
    /// </summary>
    public IVZaehlergruppenHistorieItem(int zaehllisteID, short mandant, string zaehler)
    {
      this.ZaehllisteID = zaehllisteID;
      this.Mandant = mandant;
      this.Zaehler = zaehler;
    }

    /// <summary>
    /// Fills this instance from source by way of the base Clone method.
    /// </summary>
    public IVZaehlergruppenHistorieItem(IVZaehlergruppenHistorieItem source) => this.Clone((EntityItem) source);

    public int ZaehllisteID
    {
      get => this.GetInt32("ZaehllisteID");
      set => this["ZaehllisteID"] = (object) value;
    }

    public short Mandant
    {
      get => this.GetInt16("Mandant");
      set => this["Mandant"] = (object) value;
    }

    public string Zaehler
    {
      get => this.GetString("Zaehler");
      set => this["Zaehler"] = (object) value;
    }

    public string Zaehlerbezeichnung
    {
      // Nullable read of the description; ZaehlerbezeichnungValue below reads the same field with
      // the plain GetString instead.
      get => this.GetNullableString("Zaehlerbezeichnung");
      set => this["Zaehlerbezeichnung"] = (object) value;
    }

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public string ZaehlerbezeichnungValue => this.GetString("Zaehlerbezeichnung");

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public byte[] Timestamp
    {
      get => this.GetBytes("Timestamp");
      set => this["Timestamp"] = (object) value;
    }

    public override Type EntityType => typeof (IVZaehlergruppenHistorieItem);

    /// <summary>
    /// Builds a keyed item and attaches the adapter; the method itself makes no adapter call.
    /// </summary>
    public static IVZaehlergruppenHistorieItem Create(
      IEntityAdapter adapter,
      int zaehllisteID,
      short mandant,
      string zaehler) => new IVZaehlergruppenHistorieItem(zaehllisteID, mandant, zaehler)
    {
      Adapter = adapter
    };

    public static IVZaehlergruppenHistorieItem Fetch(
      IEntityAdapter adapter,
      int zaehllisteID,
      short mandant,
      string zaehler) => IVZaehlergruppenHistorieItem.Fetch(adapter, zaehllisteID, mandant, zaehler, false);

    /// <summary>
    /// Adds one equality clause per key field, in the order ZaehllisteID, Mandant, Zaehler, and
    /// carries uncommittedSnapshot on the parameter list; the shorter overload always passes false.
    /// </summary>
    public static IVZaehlergruppenHistorieItem Fetch(
      IEntityAdapter adapter,
      int zaehllisteID,
      short mandant,
      string zaehler,
      bool uncommittedSnapshot)
    {
      return IVZaehlergruppenHistorieItem.Fetch(adapter, new QueryParameterList()
      {
        UncommittedSnapshot = uncommittedSnapshot
      }.AddClauseParameter("ZaehllisteID", (object) zaehllisteID).AddClauseParameter("Mandant", (object) mandant).AddClauseParameter("Zaehler", (object) zaehler));
    }

    public static IVZaehlergruppenHistorieItem Fetch(
      IEntityAdapter adapter,
      QueryParameterList parameters)
    {
      return adapter.Fetch<IVZaehlergruppenHistorieItem>(parameters);
    }

    public static bool Delete(
      IEntityAdapter adapter,
      int zaehllisteID,
      short mandant,
      string zaehler)
    {
      // A fresh instance holding only the key identifies the row, and the result is true only when
      // the adapter's outcome reports IsSucceeded.
      return adapter.TryDelete((IEntityItem) new IVZaehlergruppenHistorieItem(zaehllisteID, mandant, zaehler)).IsSucceeded;
    }

    /// <summary>
    /// Does nothing, so no constrained data is updated for any child entity passed in.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }
  }
}
