using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Provides access to <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenItem">TempPrintPJRechnungenItem</see> items in the <see cref="Renlarex.OfficeLine.Data.Entities.Main">Renlarex.OfficeLine.Data.Entities.Main</see> database.
	/// </summary>
	[Serializable]
	public class TempPrintPJRechnungenItem : EntityItem
	{
		#region Properties and Indexers
		/// <summary>
		/// FieldID-value for the ConnID (int) field.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// FieldID-value for the ID (short) field.
		/// </summary>
		public const string IDFieldID = "ID";
		/// <summary>
		/// FieldID-value for the InfodruckId (int) field.
		/// </summary>
		public const string InfodruckIdFieldID = "InfodruckId";
		/// <summary>
		/// FieldID-value for the InfodruckDatum (DateTime) field.
		/// </summary>
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		/// <summary>
		/// FieldID-value for the Infotyp (short) field.
		/// </summary>
		public const string InfotypFieldID = "Infotyp";
		/// <summary>
		/// FieldID-value for the Belegbezeichnung (string) field.
		/// </summary>
		public const string BelegbezeichnungFieldID = "Belegbezeichnung";
		/// <summary>
		/// FieldID-value for the Belegnummer (string) field.
		/// </summary>
		public const string BelegnummerFieldID = "Belegnummer";
		/// <summary>
		/// FieldID-value for the Belegdatum (DateTime) field.
		/// </summary>
		public const string BelegdatumFieldID = "Belegdatum";
		/// <summary>
		/// FieldID-value for the EntsprichtText (string) field.
		/// </summary>
		public const string EntsprichtTextFieldID = "EntsprichtText";
		/// <summary>
		/// FieldID-value for the Netto (decimal) field.
		/// </summary>
		public const string NettoFieldID = "Netto";
		/// <summary>
		/// FieldID-value for the NettoEuro (decimal) field.
		/// </summary>
		public const string NettoEuroFieldID = "NettoEuro";
		/// <summary>
		/// FieldID-value for the Brutto (decimal) field.
		/// </summary>
		public const string BruttoFieldID = "Brutto";
		/// <summary>
		/// FieldID-value for the BruttoEuro (decimal) field.
		/// </summary>
		public const string BruttoEuroFieldID = "BruttoEuro";
		/// <summary>
		/// FieldID-value for the Wkz (string) field.
		/// </summary>
		public const string WkzFieldID = "Wkz";
		/// <summary>
		/// FieldID-value for the WkzEuro (string) field.
		/// </summary>
		public const string WkzEuroFieldID = "WkzEuro";
		/// <summary>
		/// FieldID-value for the PJInfotypText (string) field.
		/// </summary>
		public const string PJInfotypTextFieldID = "PJInfotypText";
		/// <summary>
		/// FieldID-value for the Timestamp (byte[]) field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenItem">TempPrintPJRechnungenItem</see> class.
		/// </summary>
		public TempPrintPJRechnungenItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenItem">TempPrintPJRechnungenItem</see> class that copies its property values from the specified <paramref name="source">source</paramref>.
		/// </summary>
		/// <param name="source">A <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenItem">TempPrintPJRechnungenItem</see> to copy the values from.</param>
		public TempPrintPJRechnungenItem(TempPrintPJRechnungenItem source)
		{
			// The copy takes every field value of the source, keys and Timestamp included, so the
			// copy addresses the same row as the source.
			Clone(source);
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenItem">TempPrintPJRechnungenItem</see> class and sets key field values.
		/// </summary>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public TempPrintPJRechnungenItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// These four fields form the key used by Fetch, Delete and FindItem; a row is
			// identified only when all four are set.
			ConnID									= connID;
			ID										= iD;
			InfodruckId								= infodruckId;
			InfodruckDatum							= infodruckDatum;
		}

		/// <summary>
		/// ConnID value for the record (int).
		/// </summary>
		public int ConnID
		{
			// Reads through the generic field store by the ConnIDFieldID name, so the constant
			// must match the column name exactly.
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// ID value for the record (short).
		/// </summary>
		public short ID
		{
			get { return GetInt16(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>
		/// InfodruckId value for the record (int).
		/// </summary>
		public int InfodruckId
		{
			get { return GetInt32(InfodruckIdFieldID); }
			set { this[InfodruckIdFieldID] = value; }
		}

		/// <summary>
		/// InfodruckDatum value for the record (DateTime).
		/// </summary>
		public DateTime InfodruckDatum
		{
			get { return GetDateTime(InfodruckDatumFieldID); }
			set { this[InfodruckDatumFieldID] = value; }
		}

		/// <summary>
		/// Infotyp value for the record (nullable short).
		/// </summary>
		public short? Infotyp
		{
			// Returns null when the field holds no value; InfotypValue reads the same field
			// without null for binding.
			get { return GetNullableInt16(InfotypFieldID); }
			set { this[InfotypFieldID] = value; }
		}
		/// <summary>
		/// Infotyp value for the record (short).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="Infotyp">Infotyp</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short InfotypValue
		{
			get { return GetInt16(InfotypFieldID); }
		}

		/// <summary>
		/// Belegbezeichnung value for the record (string).
		/// </summary>
		public string Belegbezeichnung
		{
			// The string getters here use GetNullableString, so an unset column can come back as
			// null.
			get { return GetNullableString(BelegbezeichnungFieldID); }
			set { this[BelegbezeichnungFieldID] = value; }
		}
		/// <summary>
		/// Belegbezeichnung value for the record (string).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="Belegbezeichnung">Belegbezeichnung</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string BelegbezeichnungValue
		{
			// Not-null binding view of Belegbezeichnung; it reads through GetString rather than
			// GetNullableString and has no setter.
			get { return GetString(BelegbezeichnungFieldID); }
		}

		/// <summary>
		/// Belegnummer value for the record (string).
		/// </summary>
		public string Belegnummer
		{
			get { return GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}
		/// <summary>
		/// Belegnummer value for the record (string).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="Belegnummer">Belegnummer</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string BelegnummerValue
		{
			get { return GetString(BelegnummerFieldID); }
		}

		/// <summary>
		/// Belegdatum value for the record (nullable DateTime).
		/// </summary>
		public DateTime? Belegdatum
		{
			// Belegdatum is nullable, unlike the key date InfodruckDatum, so a row may have no
			// document date.
			get { return GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}
		/// <summary>
		/// Belegdatum value for the record (DateTime).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="Belegdatum">Belegdatum</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public DateTime BelegdatumValue
		{
			// Not-null view for data binding; it has no setter, so values are written through
			// Belegdatum.
			get { return GetDateTime(BelegdatumFieldID); }
		}

		/// <summary>
		/// EntsprichtText value for the record (string).
		/// </summary>
		public string EntsprichtText
		{
			get { return GetNullableString(EntsprichtTextFieldID); }
			set { this[EntsprichtTextFieldID] = value; }
		}
		/// <summary>
		/// EntsprichtText value for the record (string).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="EntsprichtText">EntsprichtText</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string EntsprichtTextValue
		{
			get { return GetString(EntsprichtTextFieldID); }
		}

		/// <summary>
		/// Netto value for the record (nullable decimal).
		/// </summary>
		public decimal? Netto
		{
			// Netto and NettoEuro, like Brutto and BruttoEuro, are separate fields that are stored
			// independently; neither getter derives one from the other.
			get { return GetNullableDecimal(NettoFieldID); }
			set { this[NettoFieldID] = value; }
		}
		/// <summary>
		/// Netto value for the record (decimal).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="Netto">Netto</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal NettoValue
		{
			// Read-only binding view of Netto; writes go through the nullable property.
			get { return GetDecimal(NettoFieldID); }
		}

		/// <summary>
		/// NettoEuro value for the record (nullable decimal).
		/// </summary>
		public decimal? NettoEuro
		{
			get { return GetNullableDecimal(NettoEuroFieldID); }
			set { this[NettoEuroFieldID] = value; }
		}
		/// <summary>
		/// NettoEuro value for the record (decimal).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="NettoEuro">NettoEuro</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal NettoEuroValue
		{
			get { return GetDecimal(NettoEuroFieldID); }
		}

		/// <summary>
		/// Brutto value for the record (nullable decimal).
		/// </summary>
		public decimal? Brutto
		{
			get { return GetNullableDecimal(BruttoFieldID); }
			set { this[BruttoFieldID] = value; }
		}
		/// <summary>
		/// Brutto value for the record (decimal).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="Brutto">Brutto</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal BruttoValue
		{
			get { return GetDecimal(BruttoFieldID); }
		}

		/// <summary>
		/// BruttoEuro value for the record (nullable decimal).
		/// </summary>
		public decimal? BruttoEuro
		{
			get { return GetNullableDecimal(BruttoEuroFieldID); }
			set { this[BruttoEuroFieldID] = value; }
		}
		/// <summary>
		/// BruttoEuro value for the record (decimal).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="BruttoEuro">BruttoEuro</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal BruttoEuroValue
		{
			get { return GetDecimal(BruttoEuroFieldID); }
		}

		/// <summary>
		/// Wkz value for the record (string).
		/// </summary>
		public string Wkz
		{
			// Wkz and WkzEuro are separate columns set independently of the amount fields.
			get { return GetNullableString(WkzFieldID); }
			set { this[WkzFieldID] = value; }
		}
		/// <summary>
		/// Wkz value for the record (string).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="Wkz">Wkz</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string WkzValue
		{
			get { return GetString(WkzFieldID); }
		}

		/// <summary>
		/// WkzEuro value for the record (string).
		/// </summary>
		public string WkzEuro
		{
			get { return GetNullableString(WkzEuroFieldID); }
			set { this[WkzEuroFieldID] = value; }
		}
		/// <summary>
		/// WkzEuro value for the record (string).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="WkzEuro">WkzEuro</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string WkzEuroValue
		{
			get { return GetString(WkzEuroFieldID); }
		}

		/// <summary>
		/// PJInfotypText value for the record (string).
		/// </summary>
		public string PJInfotypText
		{
			// Returns null when unset; PJInfotypTextValue is the not-null binding view of the same
			// field.
			get { return GetNullableString(PJInfotypTextFieldID); }
			set { this[PJInfotypTextFieldID] = value; }
		}
		/// <summary>
		/// PJInfotypText value for the record (string).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="PJInfotypText">PJInfotypText</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string PJInfotypTextValue
		{
			get { return GetString(PJInfotypTextFieldID); }
		}

		/// <summary>
		/// Timestamp value for the record (byte[]).
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is hidden from data binding and browsing, so bound grids never show or
			// edit it.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		/// <summary>
		/// Gets the entity item data type.
		/// </summary>
		public override Type EntityType { 
			// Must name this class so the adapter maps rows to the right item type.
			get { return typeof(TempPrintPJRechnungenItem); }
		}
		#endregion
		#region Methods, Create, Fetch, Delete
		/// <summary>
		/// Creates a new TempPrintPJRechnungenItem entity.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static TempPrintPJRechnungenItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The new item only has its keys and adapter set; nothing is written until the adapter
			// stores it.
			return new TempPrintPJRechnungenItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch the corresponding TempPrintPJRechnungenItem entity and by those primary key(s).
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static TempPrintPJRechnungenItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Shortcut that fetches without snapshot isolation.
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Fetch the corresponding TempPrintPJRechnungenItem entity and by those primary key(s).
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		/// <param name="uncommittedSnapshot">Specified whether the data is fetched using a snapshot isolation level. Defaults to <b>false</b>.</param>
		public static TempPrintPJRechnungenItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			// All four key fields go into the clause, so at most the row with exactly these keys
			// matches, including the exact InfodruckDatum value.
			QueryParameterList parameters				= new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch TempPrintPJRechnungenItem entity by using the specified set of parameters.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> value.</param>
		public static TempPrintPJRechnungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The query is built entirely by the caller; what comes back for zero or several
			// matches depends on the adapter.
			return adapter.Fetch<TempPrintPJRechnungenItem>(parameters);
		}

		/// <summary>
		/// Delete a <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenItem">TempPrintPJRechnungenItem</see> entity.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Delete needs only the keys, so a bare instance holding the four key fields is built
			// and no row is read first.
			TempPrintPJRechnungenItem instance					= new TempPrintPJRechnungenItem(connID, iD, infodruckId, infodruckDatum);
			// A failed delete is reported as false rather than thrown, so callers must check the
			// result.
			return adapter.TryDelete(instance).IsSucceeded;
		}
		#endregion
		#region Updating and Constraints
		/// <summary>
		/// Updates constrained field values within the parent entity for the specified child entity.
		/// </summary>
		/// <param name="childEntity">An <see cref="IEntityItem"/> value.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
