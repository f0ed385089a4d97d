using System;
using System.ComponentModel;
using System.Web;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>The item entity class representing the <see cref="TempPpsSaegelisteItem"/> entity.</summary>
	[Serializable]
	public class TempPpsSaegelisteItem : EntityItem
	{
		#region Field name constants
		/// <summary>The data property name for ConnId</summary>
		public const string ConnIdFieldID = "ConnId";
		/// <summary>The data property name for BelPosIdMA</summary>
		public const string BelPosIdMAFieldID = "BelPosIdMA";
		/// <summary>The data property name for BelPosIdAG</summary>
		public const string BelPosIdAGFieldID = "BelPosIdAG";
		/// <summary>The data property name for BelId</summary>
		public const string BelIdFieldID = "BelId";
		/// <summary>The data property name for Arbeitsgang</summary>
		public const string ArbeitsgangFieldID = "Arbeitsgang";
		/// <summary>The data property name for Artikelnummer</summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>The data property name for AuspraegungId</summary>
		public const string AuspraegungIdFieldID = "AuspraegungId";
		/// <summary>The data property name for Fertigungmenge</summary>
		public const string FertigungmengeFieldID = "Fertigungmenge";
		/// <summary>The data property name for Istmenge</summary>
		public const string IstmengeFieldID = "Istmenge";
		/// <summary>The data property name for Restmenge</summary>
		public const string RestmengeFieldID = "Restmenge";
		/// <summary>The data property name for SollAnzahl</summary>
		public const string SollAnzahlFieldID = "SollAnzahl";
		/// <summary>The data property name for IstAnzahl</summary>
		public const string IstAnzahlFieldID = "IstAnzahl";
		/// <summary>The data property name for RestAnzahl</summary>
		public const string RestAnzahlFieldID = "RestAnzahl";
		/// <summary>The data property name for Dim1</summary>
		public const string Dim1FieldID = "Dim1";
		/// <summary>The data property name for Dim2</summary>
		public const string Dim2FieldID = "Dim2";
		/// <summary>The data property name for Dim3</summary>
		public const string Dim3FieldID = "Dim3";
		/// <summary>The data property name for Timestamp</summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Construction
		/// <summary>
		/// Initializes a new unbound instance.
		/// </summary>
		public TempPpsSaegelisteItem()
		{
		}
		
		/// <summary>
		/// Initializes a new unbound instance with initial values.
		/// </summary>
		/// <param name="connId">The data value for TempPpsSaegelisteItem.ConnId</param>
		/// <param name="belPosIdMA">The data value for TempPpsSaegelisteItem.BelPosIdMA</param>
		/// <param name="belPosIdAG">The data value for TempPpsSaegelisteItem.BelPosIdAG</param>
		public TempPpsSaegelisteItem(
			int connId,
			int belPosIdMA,
			int belPosIdAG)
		{
			// Sets the three key fields only; every other field stays unset until assigned or
			// loaded through the adapter.
			ConnId = connId;
			BelPosIdMA = belPosIdMA;
			BelPosIdAG = belPosIdAG;
		}
		/// <summary>
		/// Initializes a new unbound instance by copying another.
		/// </summary>
		/// <param name="source">The source entity to copy the data from.</param>
		public TempPpsSaegelisteItem(TempPpsSaegelisteItem source)
		{
			// Takes all field values from the source, so the copy carries the same key and
			// identifies the same row.
			Clone(source);
		}
		#endregion

		#region Public properties
        /// <summary>Gets or sets the value of field <b>ConnId</b>.<br /><i>Informational, primary key</i></summary>
		public int ConnId
		{
			// One of three key parts; ConnId, BelPosIdMA and BelPosIdAG together identify a row,
			// so changing one after loading points the item at a different row.
			get { return GetInt32(ConnIdFieldID); }
			set { this[ConnIdFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>BelPosIdMA</b>.<br /><i>Informational, primary key</i></summary>
		public int BelPosIdMA
		{
			get { return GetInt32(BelPosIdMAFieldID); }
			set { this[BelPosIdMAFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>BelPosIdAG</b>.<br /><i>Informational, primary key</i></summary>
		public int BelPosIdAG
		{
			get { return GetInt32(BelPosIdAGFieldID); }
			set { this[BelPosIdAGFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>BelId</b>.</summary>
		public int BelId
		{
			get { return GetInt32(BelIdFieldID); }
			set { this[BelIdFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>Arbeitsgang</b>.</summary>
		public string Arbeitsgang
		{
			get { return GetString(ArbeitsgangFieldID); }
			set { this[ArbeitsgangFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>Artikelnummer</b>.</summary>
		public string Artikelnummer
		{
			get { return GetString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>AuspraegungId</b>.</summary>
		public int AuspraegungId
		{
			get { return GetInt32(AuspraegungIdFieldID); }
			set { this[AuspraegungIdFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>Fertigungmenge</b>.</summary>
		public decimal Fertigungmenge
		{
			get { return GetDecimal(FertigungmengeFieldID); }
			set { this[FertigungmengeFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>Istmenge</b>.</summary>
		public decimal Istmenge
		{
			get { return GetDecimal(IstmengeFieldID); }
			set { this[IstmengeFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>Restmenge</b>.</summary>
		public decimal Restmenge
		{
			get { return GetDecimal(RestmengeFieldID); }
			set { this[RestmengeFieldID] = value; }
		}
		

        /// <summary>Gets or sets the value of field <b>SollAnzahl</b>.</summary>
		public int? SollAnzahl
		{
			// Returns null when the field holds no value; use SollAnzahlValue where a plain int is
			// needed.
			get { return GetNullableInt32(SollAnzahlFieldID); }
			set { this[SollAnzahlFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Int32 value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int SollAnzahlValue
		{
			// Reads the same field as SollAnzahl but as a non-nullable int, so an empty field and
			// a stored zero both read as 0.
			get { return GetInt32(SollAnzahlFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>IstAnzahl</b>.</summary>
		public int? IstAnzahl
		{
			get { return GetNullableInt32(IstAnzahlFieldID); }
			set { this[IstAnzahlFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Int32 value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int IstAnzahlValue
		{
			// An empty field and a stored zero both read as 0 here; use IstAnzahl to tell them
			// apart.
			get { return GetInt32(IstAnzahlFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>RestAnzahl</b>.</summary>
		public int? RestAnzahl
		{
			get { return GetNullableInt32(RestAnzahlFieldID); }
			set { this[RestAnzahlFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Int32 value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int RestAnzahlValue
		{
			// An empty field and a stored zero both read as 0 here; use RestAnzahl to tell them
			// apart.
			get { return GetInt32(RestAnzahlFieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Dim1</b>.</summary>
		public decimal? Dim1
		{
			get { return GetNullableDecimal(Dim1FieldID); }
			set { this[Dim1FieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Decimal value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Dim1Value
		{
			// Reads Dim1 with no null, so a missing dimension reads as 0m; check Dim1 before using
			// this value in a calculation.
			get { return GetDecimal(Dim1FieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Dim2</b>.</summary>
		public decimal? Dim2
		{
			get { return GetNullableDecimal(Dim2FieldID); }
			set { this[Dim2FieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Decimal value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Dim2Value
		{
			get { return GetDecimal(Dim2FieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Dim3</b>.</summary>
		public decimal? Dim3
		{
			get { return GetNullableDecimal(Dim3FieldID); }
			set { this[Dim3FieldID] = value; }
		}
		

		/// <summary>
		/// Gets the non-nullable System.Decimal value or the data type's default
		/// value if the nullable source value is true null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Dim3Value
		{
			get { return GetDecimal(Dim3FieldID); }
		}
		

        /// <summary>Gets or sets the value of field <b>Timestamp</b>.</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Hidden from binding and from property grids; it is kept with the item rather than
			// edited by users.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		/// <summary>Gets the entity type.</summary>
		public override Type EntityType
		{
			get { return typeof(TempPpsSaegelisteItem); }
		}
		#endregion

		#region Static methods
		/// <summary>Instantiates an unbound instance with an entity adapter.</summary>
		/// <param name="adapter">The entity adapter to enlist this instance in.</param>
		/// <param name="connId">The data value for TempPpsSaegelisteItem.ConnId</param>
		/// <param name="belPosIdMA">The data value for TempPpsSaegelisteItem.BelPosIdMA</param>
		/// <param name="belPosIdAG">The data value for TempPpsSaegelisteItem.BelPosIdAG</param>
		/// <returns>A new instance of the <see cref="TempPpsSaegelisteItem"/> class.</returns>
		public static TempPpsSaegelisteItem Create(
			IEntityAdapter adapter,
 			int connId,
			int belPosIdMA,
			int belPosIdAG)
		{
			// The new item is only tied to the adapter; nothing is written to the database here.
			return new TempPpsSaegelisteItem(
				connId,
				belPosIdMA,
				belPosIdAG) { Adapter = adapter };
		}

		/// <summary>
		/// Loads the row by its full three-part key without an uncommitted snapshot.
		/// </summary>
		public static TempPpsSaegelisteItem Fetch(IEntityAdapter adapter, int connId, int belPosIdMA, int belPosIdAG)
		{
			return Fetch(adapter, connId, belPosIdMA, belPosIdAG, false);
		}

		public static TempPpsSaegelisteItem Fetch(IEntityAdapter adapter, int connId, int belPosIdMA, int belPosIdAG, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			// Set before the clauses are added; passing true asks the adapter for an uncommitted
			// snapshot of the data.
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts are added as clauses, so the query matches at most one row by
			// primary key.
			queryParameters.AddClauseParameter(ConnIdFieldID, connId);
			queryParameters.AddClauseParameter(BelPosIdMAFieldID, belPosIdMA);
			queryParameters.AddClauseParameter(BelPosIdAGFieldID, belPosIdAG);
			return Fetch(adapter, queryParameters);
		}
		

		/// <summary>
		/// Instantiates a bound instance with an entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter to retrieve the data from.</param>
		/// <param name="parameters">The parameters of the fetch query.</param>
		/// <returns>A new instance of the <see cref="TempPpsSaegelisteItem"/> class.</returns>
		public static TempPpsSaegelisteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The outcome when no row matches depends on the adapter's Fetch.
			return adapter.Fetch<TempPpsSaegelisteItem>(parameters);
		}
		/// <summary>
		/// Deletes an unbound data item with the specified primary key from the database.
		/// </summary>
		/// <returns><b>true</b> if the delete operation succeeded, otherwiese <b>false</b>.</returns>
		public static bool Delete(IEntityAdapter adapter, int connId, int belPosIdMA, int belPosIdAG)
		{
			// A new item holding only the key is enough for the delete, so the row does not have
			// to be loaded first.
			TempPpsSaegelisteItem entityItem =
				new TempPpsSaegelisteItem(
					connId,
					belPosIdMA,
					belPosIdAG);
			// Failure is returned as false and not thrown, so callers must check the result.
			return adapter.TryDelete(entityItem).IsSucceeded;
		}
		#endregion

		#region Protected methods
		/// <summary>
		/// Left empty on purpose: the item has no child entities whose data has to follow it.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
