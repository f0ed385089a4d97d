using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Instance of the business object <c>LXEMSammelmappen</c>.
  /// </summary>
  [Serializable]
  public class SammelmappenItem : EntityItem
  {
    #region Field IDs

    /// <summary>Field ID of ID.</summary>
    public const string IDFieldID = "ID";
    /// <summary>Field ID of Mandant.</summary>
    public const string MandantFieldID = "Mandant";
    /// <summary>Field ID of Typ.</summary>
    public const string TypFieldID = "Typ";
    /// <summary>Field ID of Schluessel.</summary>
    public const string SchluesselFieldID = "Schluessel";
    /// <summary>Field ID of Schluessel2.</summary>
    public const string Schluessel2FieldID = "Schluessel2";
    /// <summary>Field ID of Mappe.</summary>
    public const string MappeFieldID = "Mappe";
    /// <summary>Field ID of Applikation.</summary>
    public const string ApplikationFieldID = "Applikation";
    /// <summary>Field ID of Datum.</summary>
    public const string DatumFieldID = "Datum";
    /// <summary>Field ID of Benutzer.</summary>
    public const string BenutzerFieldID = "Benutzer";
    /// <summary>Field ID of Titel.</summary>
    public const string TitelFieldID = "Titel";
    /// <summary>Field ID of Quelle.</summary>
    public const string QuelleFieldID = "Quelle";
    /// <summary>Field ID of Dokument.</summary>
    public const string DokumentFieldID = "Dokument";
    /// <summary>Field ID of Memo.</summary>
    public const string MemoFieldID = "Memo";
    /// <summary>Field ID of Optionen.</summary>
    public const string OptionenFieldID = "Optionen";
    /// <summary>Field ID of Timestamp.</summary>
    public const string TimestampFieldID = "Timestamp";

    #endregion

    #region Construction

    /// <summary>
    /// Constructs a new SammelmappenItem.
    /// </summary>
    public SammelmappenItem()
    {
    }

    /// <summary>
    /// Constructs a new SammelmappenItem, relying on the specified required fields to be initialized to those values.
    /// </summary>
    /// <param name="iD">iD.</param>
    /// <param name="mandant">mandant.</param>
    /// <remarks>
    /// The specified required fields (if any) are used as primary key for this instance and cannot be changed after construction.
    /// </remarks>
    public SammelmappenItem(Int32 iD, Int16 mandant)
    {
      // ID and Mandant together form the key, so both are set here; the fetch, find and delete
      // methods all match on this pair.
      this.ID = iD;
      this.Mandant = mandant;
    }

    /// <summary>
    /// Constructs a new SammelmappenItem as a copy of the specified source instance.
    /// </summary>
    /// <param name="source">Instance to copy.</param>
    public SammelmappenItem(SammelmappenItem source)
    {
      // Clone copies every field from the source, including the key, so the ID must be reset
      // afterwards.
      this.Clone(source);
      // Zeroing the ID marks the copy as a new row; keeping the source ID would make the copy
      // collide with the source on save. Mandant stays, so the copy lands in the same tenant.
      this.ID = 0;
    }

    /// <inheritdoc cref="EntityItem.EntityType" />
    public override Type EntityType
    {
      get { return typeof(SammelmappenItem); }
    }
    #endregion

    #region Primary Key

    #endregion

    #region Fields
    /// <summary>
    /// Gets/sets the value of ID (iD).
    /// </summary>
    public Int32 ID
    {
      get { return this.GetInt32(IDFieldID); }
      set { this[IDFieldID] = value; }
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
    /// Gets/sets the value of Typ (typ).
    /// </summary>
    public Int16 Typ
    {
      get { return this.GetInt16(TypFieldID); }
      set { this[TypFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of Schluessel (schluessel).
    /// </summary>
    public String Schluessel
    {
      get { return this.GetString(SchluesselFieldID); }
      set { this[SchluesselFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of Schluessel2 (schluessel2).
    /// </summary>
    public String Schluessel2
    {
      // Schluessel2 is nullable, unlike Schluessel; this getter can return null, while
      // Schluessel2Value maps null to an empty string.
      get { return this.GetNullableString(Schluessel2FieldID); }
      set { this[Schluessel2FieldID] = value; }
    }
    /// <summary>
    /// Gets the value of Schluessel2 (schluessel2), and returns an empty string instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public String Schluessel2Value
    {
      // Hidden from binding and the designer so that grids show the nullable Schluessel2 column
      // only once.
      get { return this.GetString(Schluessel2FieldID); }
    }
    /// <summary>
    /// Gets/sets the value of Mappe (mappe).
    /// </summary>
    public Int16 Mappe
    {
      get { return this.GetInt16(MappeFieldID); }
      set { this[MappeFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of Applikation (applikation).
    /// </summary>
    public String Applikation
    {
      get { return this.GetNullableString(ApplikationFieldID); }
      set { this[ApplikationFieldID] = value; }
    }
    /// <summary>
    /// Gets the value of Applikation (applikation), and returns an empty string instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public String ApplikationValue
    {
      get { return this.GetString(ApplikationFieldID); }
    }
    /// <summary>
    /// Gets/sets the value of Datum (datum).
    /// </summary>
    public DateTime Datum
    {
      get { return this.GetDateTime(DatumFieldID); }
      set { this[DatumFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of Benutzer (benutzer).
    /// </summary>
    public String Benutzer
    {
      get { return this.GetString(BenutzerFieldID); }
      set { this[BenutzerFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of Titel (titel).
    /// </summary>
    public String Titel
    {
      get { return this.GetString(TitelFieldID); }
      set { this[TitelFieldID] = value; }
    }
    /// <summary>
    /// Gets/sets the value of Quelle (quelle).
    /// </summary>
    public String Quelle
    {
      get { return this.GetNullableString(QuelleFieldID); }
      set { this[QuelleFieldID] = value; }
    }
    /// <summary>
    /// Gets the value of Quelle (quelle), and returns an empty string instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public String QuelleValue
    {
      get { return this.GetString(QuelleFieldID); }
    }
    /// <summary>
    /// Gets/sets the value of Dokument (dokument).
    /// </summary>
    public String Dokument
    {
      get { return this.GetNullableString(DokumentFieldID); }
      set { this[DokumentFieldID] = value; }
    }
    /// <summary>
    /// Gets the value of Dokument (dokument), and returns an empty string instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public String DokumentValue
    {
      get { return this.GetString(DokumentFieldID); }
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
    /// Gets/sets the value of Optionen (optionen).
    /// </summary>
    public Int16? Optionen
    {
      // Null here means no options were stored; OptionenValue turns that into 0, so code that must
      // tell "unset" from 0 has to read this property.
      get { return this.GetNullableInt16(OptionenFieldID); }
      set { this[OptionenFieldID] = value; }
    }
    /// <summary>
    /// Gets the value of Optionen (optionen), and returns an empty value instead of a null reference if the value was null.
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public Int16 OptionenValue
    {
      get { return this.GetInt16(OptionenFieldID); }
    }

    /// <summary>
    /// Gets/sets the value of Timestamp (timestamp).
    /// </summary>
    [HiddenForDataBinding]
    [Browsable(false)]
    public Byte[] Timestamp
    {
      // The timestamp is hidden from binding because it is maintained by the store, not by the
      // user; it travels with the item so updates can be checked against the stored row.
      get { return this.GetBytes(TimestampFieldID); }
      set { this[TimestampFieldID] = value; }
    }
    #endregion

    #region Creation/fetch/delete
    /// <summary>
    /// Constructs a new SammelmappenItem with required fields being initialized to the specified values, and bound to the specified adapter.
    /// </summary>
    /// <param name="adapter">Adapter that will be used for database access.</param>
    /// <param name="iD">iD.</param>
    /// <param name="mandant">mandant.</param>
    /// <returns>The created SammelmappenItem instance.</returns>
    /// <remarks>
    /// The specified required fields (if any) are used as primary key for this instance and cannot be changed after construction.
    /// </remarks>
    public static SammelmappenItem Create(IEntityAdapter adapter, Int32 iD, Int16 mandant)
    {
      // The adapter is set after construction through the initializer, so the key fields are in
      // place before the item is bound to a data store.
      return new SammelmappenItem(iD, mandant) { Adapter = adapter };
    }

    /// <summary>
    /// Fetches a SammelmappenItem using the specified arguments, with support for uncommitted snapshot.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="iD">iD.</param>
    /// <param name="mandant">mandant.</param>
    /// <returns>The SammelmappenItem instance (with attached cached instances where applicable), or an empty reference (VB: Nothing) if no matching instance was found.</returns>
    public static SammelmappenItem Fetch(IEntityAdapter adapter, Int32 iD, Int16 mandant)
    {
      // Defaults to a committed-only read; see the four-argument overload to include uncommitted
      // changes.
      return SammelmappenItem.Fetch(adapter, iD, mandant, false);
    }
    /// <summary>
    /// Fetches a SammelmappenItem using the specified arguments, with support for uncommitted snapshot.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="iD">iD.</param>
    /// <param name="mandant">mandant.</param>
    /// <param name="uncommittedSnapshot">if set to <c>true</c>, uncommitted changes from the current transaction can be included in fetch results.</param>
    /// <returns>The SammelmappenItem instance (with attached cached instances where applicable), or an empty reference (VB: Nothing) if no matching instance was found.</returns>
    public static SammelmappenItem Fetch(IEntityAdapter adapter, Int32 iD, Int16 mandant, Boolean uncommittedSnapshot)
    {
      QueryParameterList parameters = new QueryParameterList();
      parameters.UncommittedSnapshot = uncommittedSnapshot;

      // Both key parts go into the query so that the fetch can return at most the single row for
      // this tenant and ID.
      parameters.AddClauseParameter(IDFieldID, iD);
      parameters.AddClauseParameter(MandantFieldID, mandant);

      return SammelmappenItem.Fetch(adapter, parameters);
    }
    /// <summary>
    /// Fetches a SammelmappenItem using the specified query parameters.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="parameters">Query parameters.</param>
    /// <returns>
    /// The SammelmappenItem instance (with attached cached instances where applicable), or an empty reference (VB: Nothing) if no matching instance was found.
    /// </returns>
    public static SammelmappenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
    {
      return adapter.Fetch<SammelmappenItem>(parameters);
    }

    /// <summary>
    /// Deletes the instance from the data store with the specified key values.
    /// </summary>
    /// <param name="adapter">The entity adapter that will be used for data service operations.</param>
    /// <param name="iD">iD.</param>
    /// <param name="mandant">mandant.</param>
    /// <returns><c>true</c> if the instance was deleted successfully, otherwise <c>false</c>.</returns>
    public static Boolean Delete(IEntityAdapter adapter, Int32 iD, Int16 mandant)
    {
      // A transient instance holding only the key is built for the delete; no fetch happens first,
      // so other fields and the timestamp are empty.
      SammelmappenItem instance = new SammelmappenItem(iD, mandant);
      // TryDelete reports failure through its result instead of throwing, so a missing row or a
      // refused delete yields false rather than an exception.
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
