using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Instance of the business object <c>LXSchwellenpreisListe</c>.
  /// </summary>
  [Serializable]
  public class SchwellenpreisListeItem : EntityItem
  {
    #region Field IDs

    /// <summary>Field ID of Einzelpreis.</summary>
    public const string EinzelpreisFieldID = "Einzelpreis";
    /// <summary>Field ID of TANAutoIncr.</summary>
    public const string TANAutoIncrFieldID = "TANAutoIncr";
    /// <summary>Field ID of SchwellenpreisListeBezeichnung.</summary>
    public const string SchwellenpreisListeBezeichnungFieldID = "SchwellenpreisListeBezeichnung";
    /// <summary>Field ID of Rundung.</summary>
    public const string RundungFieldID = "Rundung";
    /// <summary>Field ID of Korrektur.</summary>
    public const string KorrekturFieldID = "Korrektur";
    /// <summary>Field ID of AufrundenAb.</summary>
    public const string AufrundenAbFieldID = "AufrundenAb";
    /// <summary>Field ID of Timestamp.</summary>
    public const string TimestampFieldID = "Timestamp";

    #endregion

    #region Construction

    /// <summary>
    /// Constructs a new SchwellenpreisListeItem.
    /// </summary>
    public SchwellenpreisListeItem()
    {
    }

    /// <summary>
    /// Constructs a new SchwellenpreisListeItem, relying on the specified required fields to be initialized to those values.
    /// </summary>
    /// <param name="tANAutoIncr">tANAutoIncr.</param>
    /// <remarks>
    /// The specified required fields (if any) are used as primary key for this instance and cannot be changed after construction.
    /// </remarks>
    public SchwellenpreisListeItem(Int32 tANAutoIncr)
    {
      // TANAutoIncr is the only key field; this list has no tenant column, unlike the other
      // entities here.
      this.TANAutoIncr = tANAutoIncr;
    }

    /// <summary>
    /// Constructs a new SchwellenpreisListeItem as a copy of the specified source instance.
    /// </summary>
    /// <param name="source">Instance to copy.</param>
    public SchwellenpreisListeItem(SchwellenpreisListeItem source)
    {
      // Clone copies the key along with the data, so it is cleared on the next line.
      this.Clone(source);
      // A zero key marks the copy as a new row, so saving it does not overwrite the source list.
      this.TANAutoIncr = 0;
    }

    /// <inheritdoc cref="EntityItem.EntityType" />
    public override Type EntityType
    {
      get { return typeof(SchwellenpreisListeItem); }
    }
    #endregion

    #region Primary Key

    #endregion

    #region Fields
    /// <summary>
    /// Gets/sets the value of Einzelpreis (einzelpreis).
    /// </summary>
    public Decimal Einzelpreis
    {
      // Einzelpreis, Rundung, Korrektur and AufrundenAb are plain decimals with no nullable form,
      // so an unset value reads as 0.
      get { return this.GetDecimal(EinzelpreisFieldID); }
      set { this[EinzelpreisFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of TANAutoIncr (t_an_auto_incr).
    /// </summary>
    public Int32 TANAutoIncr
    {
      get { return this.GetInt32(TANAutoIncrFieldID); }
      set { this[TANAutoIncrFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of SchwellenpreisListeBezeichnung (schwellenpreislistebezeichnung).
    /// </summary>
    public String SchwellenpreisListeBezeichnung
    {
      get { return this.GetString(SchwellenpreisListeBezeichnungFieldID); }
      set { this[SchwellenpreisListeBezeichnungFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of Rundung (rundung).
    /// </summary>
    public Decimal Rundung
    {
      get { return this.GetDecimal(RundungFieldID); }
      set { this[RundungFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of Korrektur (korrektur).
    /// </summary>
    public Decimal Korrektur
    {
      get { return this.GetDecimal(KorrekturFieldID); }
      set { this[KorrekturFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of AufrundenAb (aufrunden_ab).
    /// </summary>
    public Decimal AufrundenAb
    {
      get { return this.GetDecimal(AufrundenAbFieldID); }
      set { this[AufrundenAbFieldID] = value; }
    }

    /// <summary>
    /// Gets/sets the value of Timestamp (timestamp).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public Byte[] Timestamp
    {
      // Store-maintained row version; hidden from binding and carried along so updates can be
      // matched against the stored row.
      get { return this.GetBytes(TimestampFieldID); }
      set { this[TimestampFieldID] = value; }
    }
    #endregion

    #region Creation/fetch/delete
    /// <summary>
    /// Constructs a new SchwellenpreisListeItem with required fields being initialized to the specified values, and bound to the specified adapter.
    /// </summary>
    /// <param name="adapter">Adapter that will be used for database access.</param>
    /// <param name="tANAutoIncr">tANAutoIncr.</param>
    /// <returns>The created SchwellenpreisListeItem instance.</returns>
    /// <remarks>
    /// The specified required fields (if any) are used as primary key for this instance and cannot be changed after construction.
    /// </remarks>
    public static SchwellenpreisListeItem Create(IEntityAdapter adapter, Int32 tANAutoIncr)
    {
      // Only the key is set; all other decimal fields start unset and read as 0 until assigned.
      return new SchwellenpreisListeItem(tANAutoIncr) { Adapter = adapter };
    }

    /// <summary>
    /// Fetches a SchwellenpreisListeItem using the specified arguments, with support for uncommitted snapshot.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="tANAutoIncr">tANAutoIncr.</param>
    /// <returns>The SchwellenpreisListeItem instance (with attached cached instances where applicable), or an empty reference (VB: Nothing) if no matching instance was found.</returns>
    public static SchwellenpreisListeItem Fetch(IEntityAdapter adapter, Int32 tANAutoIncr)
    {
      // Committed-only read by key.
      return SchwellenpreisListeItem.Fetch(adapter, tANAutoIncr, false);
    }
    /// <summary>
    /// Fetches a SchwellenpreisListeItem using the specified arguments, with support for uncommitted snapshot.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="tANAutoIncr">tANAutoIncr.</param>
    /// <param name="uncommittedSnapshot">if set to <c>true</c>, uncommitted changes from the current transaction can be included in fetch results.</param>
    /// <returns>The SchwellenpreisListeItem instance (with attached cached instances where applicable), or an empty reference (VB: Nothing) if no matching instance was found.</returns>
    public static SchwellenpreisListeItem Fetch(IEntityAdapter adapter, Int32 tANAutoIncr, Boolean uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;

      parameters.AddClauseParameter(TANAutoIncrFieldID, tANAutoIncr);

      return SchwellenpreisListeItem.Fetch(adapter, parameters);
    }
    /// <summary>
    /// Fetches a SchwellenpreisListeItem using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="parameters">Query parameters.</param>
    /// <returns>
    /// The SchwellenpreisListeItem instance (with attached cached instances where applicable), or an empty reference (VB: Nothing) if no matching instance was found.
    /// </returns>
    public static SchwellenpreisListeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<SchwellenpreisListeItem>(parameters);
    }

    /// <summary>
    /// Deletes the instance from the data store with the specified key values.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="tANAutoIncr">tANAutoIncr.</param>
    /// <returns><c>true</c> if the instance was deleted successfully, otherwise <c>false</c>.</returns>
    public static Boolean Delete(IEntityAdapter adapter, Int32 tANAutoIncr)
    {
      // A key-only instance is enough for the delete; nothing is loaded before it.
      SchwellenpreisListeItem instance = new SchwellenpreisListeItem(tANAutoIncr);
      // A failed or missing delete returns false instead of throwing.
      return adapter.TryDelete(instance).IsSucceeded;
    }
    #endregion

    #region Updating constrained data on detail collections

    /// <inheritdoc cref="EntityItem.UpdateConstrainedData" />
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
    }

    #endregion

  }
}
