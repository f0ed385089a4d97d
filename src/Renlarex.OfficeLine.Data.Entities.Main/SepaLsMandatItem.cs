using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Instance of the business object <c>SepaLsMandat</c>.
  /// </summary>
  [Serializable]
  public class SepaLsMandatItem : EntityItem
  {
    #region Field IDs

    /// <summary>Field ID of Id.</summary>
    public const string idFieldID = "id";
    /// <summary>Field ID of Mandant.</summary>
    public const string MandantFieldID = "Mandant";
    /// <summary>Field ID of BankverbindungId.</summary>
    public const string BankverbindungIdFieldID = "BankverbindungId";
    /// <summary>Field ID of Land.</summary>
    public const string LandFieldID = "Land";
    /// <summary>Field ID of SignierungsDatum.</summary>
    public const string SignierungsDatumFieldID = "SignierungsDatum";
    /// <summary>Field ID of LetzteAusfuehrungAm.</summary>
    public const string LetzteAusfuehrungAmFieldID = "LetzteAusfuehrungAm";
    /// <summary>Field ID of MandatsTyp.</summary>
    public const string MandatsTypFieldID = "MandatsTyp";
    /// <summary>Field ID of AktivierungsStatus.</summary>
    public const string AktivierungsStatusFieldID = "AktivierungsStatus";
    /// <summary>Field ID of LastschriftTyp.</summary>
    public const string LastschriftTypFieldID = "LastschriftTyp";
    /// <summary>Field ID of Memo.</summary>
    public const string MemoFieldID = "Memo";
    /// <summary>Field ID of Timestamp.</summary>
    public const string TimestampFieldID = "Timestamp";

    #endregion

    #region Construction

    /// <summary>
    /// Constructs a new SepaLsMandatItem.
    /// </summary>
    public SepaLsMandatItem()
    {
    }

    /// <summary>
    /// Constructs a new SepaLsMandatItem, relying on the specified required fields to be initialized to those values.
    /// </summary>
    /// <param name="id">id.</param>
    /// <param name="mandant">mandant.</param>
    /// <remarks>
    /// The specified required fields (if any) are used as primary key for this instance and cannot be changed after construction.
    /// </remarks>
    public SepaLsMandatItem(Int32 id, Int16 mandant)
    {
      // Id and Mandant form the key, and child versions and uses are tied to the mandate through
      // this same pair.
      this.Id = id;
      this.Mandant = mandant;
    }

    /// <summary>
    /// Constructs a new SepaLsMandatItem as a copy of the specified source instance.
    /// </summary>
    /// <param name="source">Instance to copy.</param>
    public SepaLsMandatItem(SepaLsMandatItem source)
    {
      // Clone copies the key as well, so it is reset next.
      this.Clone(source);
      // A zero Id makes the copy a new mandate in the same tenant; Mandant is kept.
      this.Id = 0;
    }

    /// <inheritdoc cref="EntityItem.EntityType" />
    public override Type EntityType
    {
      get { return typeof(SepaLsMandatItem); }
    }
    #endregion

    #region Primary Key

    #endregion

    #region Fields
    /// <summary>
    /// Gets/sets the value of Id (id).
    /// </summary>
    public Int32 Id
    {
      get { return this.GetInt32(idFieldID); }
      set { this[idFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of Mandant (mandant).
    /// </summary>
    public Int16 Mandant
    {
      get { return this.GetInt16(MandantFieldID); }
      set { this[MandantFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of BankverbindungId (bankverbindung_id).
    /// </summary>
    public Int32? BankverbindungId
    {
      // BankverbindungId, Land, MandatsTyp and AktivierungsStatus are nullable; their Value twins
      // return 0 for null, so test the nullable form when "not set" matters.
      get { return this.GetNullableInt32(BankverbindungIdFieldID); }
      set { this[BankverbindungIdFieldID] = value; }
    }
    /// <summary>
    /// Gets the value of BankverbindungId (bankverbindung_id), and returns an empty value instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public Int32 BankverbindungIdValue
    {
      get { return this.GetInt32(BankverbindungIdFieldID); }
    }
    /// <summary>
    /// Gets/sets the value of Land (land).
    /// </summary>
    public Int32? Land
    {
      get { return this.GetNullableInt32(LandFieldID); }
      set { this[LandFieldID] = value; }
    }
    /// <summary>
    /// Gets the value of Land (land), and returns an empty value instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public Int32 LandValue
    {
      get { return this.GetInt32(LandFieldID); }
    }
    /// <summary>
    /// Gets/sets the value of SignierungsDatum (signierungs_datum).
    /// </summary>
    public DateTime? SignierungsDatum
    {
      // A null signing date means it was never recorded; SignierungsDatumValue returns the default
      // DateTime instead.
      get { return this.GetNullableDateTime(SignierungsDatumFieldID); }
      set { this[SignierungsDatumFieldID] = value; }
    }
    /// <summary>
    /// Gets the value of SignierungsDatum (signierungs_datum), and returns an empty value instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public DateTime SignierungsDatumValue
    {
      get { return this.GetDateTime(SignierungsDatumFieldID); }
    }
    /// <summary>
    /// Gets/sets the value of LetzteAusfuehrungAm (letzte_ausfuehrung_am).
    /// </summary>
    public DateTime? LetzteAusfuehrungAm
    {
      // Null means the mandate has not been executed yet; LetzteAusfuehrungAmValue hides that as
      // the default DateTime.
      get { return this.GetNullableDateTime(LetzteAusfuehrungAmFieldID); }
      set { this[LetzteAusfuehrungAmFieldID] = value; }
    }
    /// <summary>
    /// Gets the value of LetzteAusfuehrungAm (letzte_ausfuehrung_am), and returns an empty value instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public DateTime LetzteAusfuehrungAmValue
    {
      get { return this.GetDateTime(LetzteAusfuehrungAmFieldID); }
    }
    /// <summary>
    /// Gets/sets the value of MandatsTyp (mandats_typ).
    /// </summary>
    public Int32? MandatsTyp
    {
      get { return this.GetNullableInt32(MandatsTypFieldID); }
      set { this[MandatsTypFieldID] = value; }
    }
    /// <summary>
    /// Gets the value of MandatsTyp (mandats_typ), and returns an empty value instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public Int32 MandatsTypValue
    {
      get { return this.GetInt32(MandatsTypFieldID); }
    }
    /// <summary>
    /// Gets/sets the value of AktivierungsStatus (aktivierungs_status).
    /// </summary>
    public Int32? AktivierungsStatus
    {
      get { return this.GetNullableInt32(AktivierungsStatusFieldID); }
      set { this[AktivierungsStatusFieldID] = value; }
    }
    /// <summary>
    /// Gets the value of AktivierungsStatus (aktivierungs_status), and returns an empty value instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public Int32 AktivierungsStatusValue
    {
      get { return this.GetInt32(AktivierungsStatusFieldID); }
    }
    /// <summary>
    /// Gets/sets the value of LastschriftTyp (lastschrift_typ).
    /// </summary>
    public Int32 LastschriftTyp
    {
      // LastschriftTyp is the only non-nullable type field on the mandate, so it always holds a
      // value, 0 when unset.
      get { return this.GetInt32(LastschriftTypFieldID); }
      set { this[LastschriftTypFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of Memo (memo).
    /// </summary>
    public String Memo
    {
      get { return this.GetNullableString(MemoFieldID); }
      set { this[MemoFieldID] = value; }
    }
    /// <summary>
    /// Gets the value of Memo (memo), and returns an empty string instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public String MemoValue
    {
      get { return this.GetString(MemoFieldID); }
    }

    /// <summary>
    /// Gets/sets the value of Timestamp (timestamp).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public Byte[] Timestamp
    {
      get { return this.GetBytes(TimestampFieldID); }
      set { this[TimestampFieldID] = value; }
    }
    #endregion

    #region Foreign key constrained relations
    /// <summary>
    /// Gets the set of related SepaLsMandatVersion instances.
    /// </summary>
    /// <seealso cref="GetRelatedSepaLsMandatVersion" />
    [TypeContained(typeof(SepaLsMandatVersionItem))]
    public SepaLsMandatVersionSet RelatedSepaLsMandatVersion
    {
    get
    {
      // The child set is cached in the container under a fixed name, so it is fetched at most once
      // per item; later changes in the store are not seen until the cache is cleared.
      SepaLsMandatVersionSet set = (SepaLsMandatVersionSet)this.Container.GetChild("RelatedSepaLsMandatVersion");
      if (set == null)
      {
        // The set's Parent is assigned before caching so that items added to it later can take the
        // mandate key through UpdateConstrainedData.
        set = this.GetRelatedSepaLsMandatVersion();
        set.Parent = this;

        // The cache key string must match the one used in GetChild, or every access would fetch
        // again and replace the set.
        this.Container.AddChild("RelatedSepaLsMandatVersion", set);
      }

      return set;
    }
    }

    /// <summary>
    /// Gets the set of related SepaLsMandatVerwendung instances.
    /// </summary>
    /// <seealso cref="GetRelatedSepaLsMandatVerwendung" />
    [TypeContained(typeof(SepaLsMandatVerwendungItem))]
    public SepaLsMandatVerwendungSet RelatedSepaLsMandatVerwendung
    {
    get
    {
      // Same caching as the version set: fetched on first access and then held in the container
      // under this fixed name.
      SepaLsMandatVerwendungSet set = (SepaLsMandatVerwendungSet)this.Container.GetChild("RelatedSepaLsMandatVerwendung");
      if (set == null)
      {
        // Parent is set so that new uses added to the set receive this mandate's Id and Mandant.
        set = this.GetRelatedSepaLsMandatVerwendung();
        set.Parent = this;

        this.Container.AddChild("RelatedSepaLsMandatVerwendung", set);
      }

      return set;
    }
    }

    #endregion

    #region Creation/fetch/delete
    /// <summary>
    /// Constructs a new SepaLsMandatItem with required fields being initialized to the specified values, and bound to the specified adapter.
    /// </summary>
    /// <param name="adapter">Adapter that will be used for database access.</param>
    /// <param name="id">id.</param>
    /// <param name="mandant">mandant.</param>
    /// <returns>The created SepaLsMandatItem instance.</returns>
    /// <remarks>
    /// The specified required fields (if any) are used as primary key for this instance and cannot be changed after construction.
    /// </remarks>
    public static SepaLsMandatItem Create(IEntityAdapter adapter, Int32 id, Int16 mandant)
    {
      // The adapter is bound after the key is set, so related sets read through this adapter.
      return new SepaLsMandatItem(id, mandant) { Adapter = adapter };
    }

    /// <summary>
    /// Fetches a SepaLsMandatItem using the specified arguments, with support for uncommitted snapshot.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="id">id.</param>
    /// <param name="mandant">mandant.</param>
    /// <returns>The SepaLsMandatItem instance (with attached cached instances where applicable), or an empty reference (VB: Nothing) if no matching instance was found.</returns>
    public static SepaLsMandatItem Fetch(IEntityAdapter adapter, Int32 id, Int16 mandant)
    {
      // Committed-only read by the key pair.
      return SepaLsMandatItem.Fetch(adapter, id, mandant, false);
    }
    /// <summary>
    /// Fetches a SepaLsMandatItem using the specified arguments, with support for uncommitted snapshot.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="id">id.</param>
    /// <param name="mandant">mandant.</param>
    /// <param name="uncommittedSnapshot">if set to <c>true</c>, uncommitted changes from the current transaction can be included in fetch results.</param>
    /// <returns>The SepaLsMandatItem instance (with attached cached instances where applicable), or an empty reference (VB: Nothing) if no matching instance was found.</returns>
    public static SepaLsMandatItem Fetch(IEntityAdapter adapter, Int32 id, Int16 mandant, Boolean uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;

      // The lower-case idFieldID constant is used so the clause names the stored "id" field.
      parameters.AddClauseParameter(idFieldID, id);
      parameters.AddClauseParameter(MandantFieldID, mandant);

      return SepaLsMandatItem.Fetch(adapter, parameters);
    }
    /// <summary>
    /// Fetches a SepaLsMandatItem using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="parameters">Query parameters.</param>
    /// <returns>
    /// The SepaLsMandatItem instance (with attached cached instances where applicable), or an empty reference (VB: Nothing) if no matching instance was found.
    /// </returns>
    public static SepaLsMandatItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<SepaLsMandatItem>(parameters);
    }

    /// <summary>
    /// Deletes the instance from the data store with the specified key values.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="id">id.</param>
    /// <param name="mandant">mandant.</param>
    /// <returns><c>true</c> if the instance was deleted successfully, otherwise <c>false</c>.</returns>
    public static Boolean Delete(IEntityAdapter adapter, Int32 id, Int16 mandant)
    {
      // A key-only instance is deleted without loading; related versions and uses are not touched
      // here.
      SepaLsMandatItem instance = new SepaLsMandatItem(id, mandant);
      // Failure, including a missing row, comes back as false rather than an exception.
      return adapter.TryDelete(instance).IsSucceeded;
    }
    #endregion

    #region Updating constrained data on detail collections

    /// <inheritdoc cref="EntityItem.UpdateConstrainedData" />
    protected override void UpdateConstrainedData(IEntityItem childEntity)
    {
      // Children of either type are given the mandate's Id and Mandant, so the foreign key always
      // follows the parent, even if the parent key changes after the child was added.
      if (childEntity is SepaLsMandatVersionItem)
      {
        ((SepaLsMandatVersionItem)childEntity).MandatId = this.Id;
        ((SepaLsMandatVersionItem)childEntity).Mandant = this.Mandant;
      }
      // Version and use items are matched independently; any other child type is left unchanged.
      if (childEntity is SepaLsMandatVerwendungItem)
      {
        ((SepaLsMandatVerwendungItem)childEntity).MandatId = this.Id;
        ((SepaLsMandatVerwendungItem)childEntity).Mandant = this.Mandant;
      }
    }

    #endregion

    #region Related entity fetches
    /// <summary>
    /// Gets the related SepaLsMandatVersion instances.
    /// </summary>
    /// <returns>SepaLsMandatVersionSet containing matching SepaLsMandatVersion instances.</returns>
    public SepaLsMandatVersionSet GetRelatedSepaLsMandatVersion()
    {
      // A New item has no stored key to query, so an empty set is returned instead of
      // making a data store call with an unset key.
      if (this.State == EntityDataState.New) 
      {
        return new SepaLsMandatVersionSet();
      }

      // The related versions are fetched by this mandate's Id and tenant, committed data only.
      return SepaLsMandatVersionSet.Fetch(this.Adapter, this.Id, this.Mandant, false);
    }

    /// <summary>
    /// Gets the related SepaLsMandatVerwendung instances.
    /// </summary>
    /// <returns>SepaLsMandatVerwendungSet containing matching SepaLsMandatVerwendung instances.</returns>
    public SepaLsMandatVerwendungSet GetRelatedSepaLsMandatVerwendung()
    {
      // As for versions, a New item yields an empty set without querying.
      if (this.State == EntityDataState.New) 
      {
        return new SepaLsMandatVerwendungSet();
      }

      // Committed-only fetch of the uses belonging to this mandate and tenant.
      return SepaLsMandatVerwendungSet.Fetch(this.Adapter, this.Id, this.Mandant, false);
    }
    #endregion

  }
}
