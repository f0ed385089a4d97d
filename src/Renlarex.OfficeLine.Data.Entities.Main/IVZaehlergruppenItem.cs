/*
 * Models one record keyed by ZaehllisteID, Mandant and Zaehler, with a Timestamp as its only other
 * field, kept in the base EntityItem and reached by field name. Create attaches an adapter to a
 * new keyed item. The Fetch overloads narrow from key values to a QueryParameterList that only the
 * last overload sends to adapter.Fetch. Delete hands a key-only instance to adapter.TryDelete.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class IVZaehlergruppenItem : EntityItem
  {
    /// <summary>
    /// Field names for the accessors below; the accessors repeat them as literals, so a rename has
    /// to touch both.
    /// </summary>
    public const string ZaehllisteIDFieldID = "ZaehllisteID";
    public const string MandantFieldID = "Mandant";
    public const string ZaehlerFieldID = "Zaehler";
    public const string TimestampFieldID = "Timestamp";

    public IVZaehlergruppenItem()
    {
    }

    /// <summary>
    /// Sets only the key fields; Timestamp stays unset.
    /// </summary>
    public IVZaehlergruppenItem(int zaehllisteID, short mandant, string zaehler)
    {
      this.ZaehllisteID = zaehllisteID;
      this.Mandant = mandant;
      this.Zaehler = zaehler;
    }

    public IVZaehlergruppenItem(IVZaehlergruppenItem source) => this.Clone((EntityItem) source);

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

    [HiddenForDataBinding]
    [System.ComponentModel.Browsable(false)]
    public byte[] Timestamp
    {
      get => this.GetBytes("Timestamp");
      set => this["Timestamp"] = (object) value;
    }

    public override Type EntityType => typeof (IVZaehlergruppenItem);

    /// <summary>
    /// Builds a keyed item and attaches the adapter without any adapter call.
    /// </summary>
    public static IVZaehlergruppenItem Create(
      IEntityAdapter adapter,
      int zaehllisteID,
      short mandant,
      string zaehler) => new IVZaehlergruppenItem(zaehllisteID, mandant, zaehler)
    {
      Adapter = adapter
    };

    public static IVZaehlergruppenItem Fetch(
      IEntityAdapter adapter,
      int zaehllisteID,
      short mandant,
      string zaehler) => IVZaehlergruppenItem.Fetch(adapter, zaehllisteID, mandant, zaehler, false);

    /// <summary>
    /// One equality clause per key field plus the uncommittedSnapshot flag; the four-argument
    /// overload passes false.
    /// </summary>
    public static IVZaehlergruppenItem Fetch(
      IEntityAdapter adapter,
      int zaehllisteID,
      short mandant,
      string zaehler,
      bool uncommittedSnapshot)
    {
      return IVZaehlergruppenItem.Fetch(adapter, new QueryParameterList()
      {
        UncommittedSnapshot = uncommittedSnapshot
      }.AddClauseParameter("ZaehllisteID", (object) zaehllisteID).AddClauseParameter("Mandant", (object) mandant).AddClauseParameter("Zaehler", (object) zaehler));
    }

    public static IVZaehlergruppenItem Fetch(
      IEntityAdapter adapter,
      QueryParameterList parameters)
    {
      return adapter.Fetch<IVZaehlergruppenItem>(parameters);
    }

    public static bool Delete(
      IEntityAdapter adapter,
      int zaehllisteID,
      short mandant,
      string zaehler)
    {
      // The key alone identifies the row; true only when TryDelete's outcome reports IsSucceeded.
      return adapter.TryDelete((IEntityItem) new IVZaehlergruppenItem(zaehllisteID, mandant, zaehler)).IsSucceeded;
    }

    /// <summary>
    /// Empty override: no constrained data is updated for child entities.
    /// </summary>
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }
  }
}
