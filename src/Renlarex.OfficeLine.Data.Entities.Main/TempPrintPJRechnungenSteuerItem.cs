using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Provides access to <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerItem">TempPrintPJRechnungenSteuerItem</see> items in the <see cref="Renlarex.OfficeLine.Data.Entities.Main">Renlarex.OfficeLine.Data.Entities.Main</see> database.
	/// </summary>
	[Serializable]
	public class TempPrintPJRechnungenSteuerItem : EntityItem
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
		/// FieldID-value for the PrintPosID (int) field.
		/// </summary>
		public const string PrintPosIDFieldID = "PrintPosID";
		/// <summary>
		/// FieldID-value for the Steuercode (short) field.
		/// </summary>
		public const string SteuercodeFieldID = "Steuercode";
		/// <summary>
		/// FieldID-value for the InfodruckId (int) field.
		/// </summary>
		public const string InfodruckIdFieldID = "InfodruckId";
		/// <summary>
		/// FieldID-value for the InfodruckDatum (DateTime) field.
		/// </summary>
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		/// <summary>
		/// FieldID-value for the Steuersatz (decimal) field.
		/// </summary>
		public const string SteuersatzFieldID = "Steuersatz";
		/// <summary>
		/// FieldID-value for the Steuerbasis (decimal) field.
		/// </summary>
		public const string SteuerbasisFieldID = "Steuerbasis";
		/// <summary>
		/// FieldID-value for the SteuerbasisEuro (decimal) field.
		/// </summary>
		public const string SteuerbasisEuroFieldID = "SteuerbasisEuro";
		/// <summary>
		/// FieldID-value for the Steuerbetrag (decimal) field.
		/// </summary>
		public const string SteuerbetragFieldID = "Steuerbetrag";
		/// <summary>
		/// FieldID-value for the SteuerbetragEuro (decimal) field.
		/// </summary>
		public const string SteuerbetragEuroFieldID = "SteuerbetragEuro";
		/// <summary>
		/// FieldID-value for the ProzentVon (string) field.
		/// </summary>
		public const string ProzentVonFieldID = "ProzentVon";
		/// <summary>
		/// FieldID-value for the Steuertext (string) field.
		/// </summary>
		public const string SteuertextFieldID = "Steuertext";
		/// <summary>
		/// FieldID-value for the SteuertextEuro (string) field.
		/// </summary>
		public const string SteuertextEuroFieldID = "SteuertextEuro";
		/// <summary>
		/// FieldID-value for the Timestamp (byte[]) field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerItem">TempPrintPJRechnungenSteuerItem</see> class.
		/// </summary>
		public TempPrintPJRechnungenSteuerItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerItem">TempPrintPJRechnungenSteuerItem</see> class that copies its property values from the specified <paramref name="source">source</paramref>.
		/// </summary>
		/// <param name="source">A <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerItem">TempPrintPJRechnungenSteuerItem</see> to copy the values from.</param>
		public TempPrintPJRechnungenSteuerItem(TempPrintPJRechnungenSteuerItem source)
		{
			// The copy takes every field value of the source, keys and Timestamp included, so the
			// copy addresses the same row as the source.
			Clone(source);
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerItem">TempPrintPJRechnungenSteuerItem</see> class and sets key field values.
		/// </summary>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="printPosID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="steuercode">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public TempPrintPJRechnungenSteuerItem(int connID, short iD, int printPosID, short steuercode, int infodruckId, DateTime infodruckDatum)
		{
			// This record has six key fields, PrintPosID and Steuercode among them, so one print
			// position can hold one row per tax code.
			ConnID									= connID;
			ID										= iD;
			// PrintPosID ties this tax row to a print position; nothing in this class checks that
			// the position exists.
			PrintPosID								= printPosID;
			// Steuercode is part of the key, so two rows for the same position need different tax
			// codes.
			Steuercode								= steuercode;
			InfodruckId								= infodruckId;
			InfodruckDatum							= infodruckDatum;
		}

		/// <summary>
		/// ConnID value for the record (int).
		/// </summary>
		public int ConnID
		{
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
		/// PrintPosID value for the record (int).
		/// </summary>
		public int PrintPosID
		{
			get { return GetInt32(PrintPosIDFieldID); }
			set { this[PrintPosIDFieldID] = value; }
		}

		/// <summary>
		/// Steuercode value for the record (short).
		/// </summary>
		public short Steuercode
		{
			get { return GetInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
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
		/// Steuersatz value for the record (nullable decimal).
		/// </summary>
		public decimal? Steuersatz
		{
			// Steuersatz, Steuerbasis and Steuerbetrag are stored separately; no getter computes
			// the amount from rate and base.
			get { return GetNullableDecimal(SteuersatzFieldID); }
			set { this[SteuersatzFieldID] = value; }
		}
		/// <summary>
		/// Steuersatz value for the record (decimal).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="Steuersatz">Steuersatz</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal SteuersatzValue
		{
			// Not-null binding view of Steuersatz; it has no setter, so writes go through the
			// nullable property.
			get { return GetDecimal(SteuersatzFieldID); }
		}

		/// <summary>
		/// Steuerbasis value for the record (nullable decimal).
		/// </summary>
		public decimal? Steuerbasis
		{
			get { return GetNullableDecimal(SteuerbasisFieldID); }
			set { this[SteuerbasisFieldID] = value; }
		}
		/// <summary>
		/// Steuerbasis value for the record (decimal).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="Steuerbasis">Steuerbasis</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal SteuerbasisValue
		{
			get { return GetDecimal(SteuerbasisFieldID); }
		}

		/// <summary>
		/// SteuerbasisEuro value for the record (nullable decimal).
		/// </summary>
		public decimal? SteuerbasisEuro
		{
			// The Euro fields are independent columns and are not converted from the plain fields
			// here.
			get { return GetNullableDecimal(SteuerbasisEuroFieldID); }
			set { this[SteuerbasisEuroFieldID] = value; }
		}
		/// <summary>
		/// SteuerbasisEuro value for the record (decimal).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="SteuerbasisEuro">SteuerbasisEuro</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal SteuerbasisEuroValue
		{
			get { return GetDecimal(SteuerbasisEuroFieldID); }
		}

		/// <summary>
		/// Steuerbetrag value for the record (nullable decimal).
		/// </summary>
		public decimal? Steuerbetrag
		{
			get { return GetNullableDecimal(SteuerbetragFieldID); }
			set { this[SteuerbetragFieldID] = value; }
		}
		/// <summary>
		/// Steuerbetrag value for the record (decimal).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="Steuerbetrag">Steuerbetrag</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal SteuerbetragValue
		{
			get { return GetDecimal(SteuerbetragFieldID); }
		}

		/// <summary>
		/// SteuerbetragEuro value for the record (nullable decimal).
		/// </summary>
		public decimal? SteuerbetragEuro
		{
			get { return GetNullableDecimal(SteuerbetragEuroFieldID); }
			set { this[SteuerbetragEuroFieldID] = value; }
		}
		/// <summary>
		/// SteuerbetragEuro value for the record (decimal).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="SteuerbetragEuro">SteuerbetragEuro</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal SteuerbetragEuroValue
		{
			get { return GetDecimal(SteuerbetragEuroFieldID); }
		}

		/// <summary>
		/// ProzentVon value for the record (string).
		/// </summary>
		public string ProzentVon
		{
			// ProzentVon is stored as text, not as a number, and may be null when unset.
			get { return GetNullableString(ProzentVonFieldID); }
			set { this[ProzentVonFieldID] = value; }
		}
		/// <summary>
		/// ProzentVon value for the record (string).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="ProzentVon">ProzentVon</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string ProzentVonValue
		{
			get { return GetString(ProzentVonFieldID); }
		}

		/// <summary>
		/// Steuertext value for the record (string).
		/// </summary>
		public string Steuertext
		{
			get { return GetNullableString(SteuertextFieldID); }
			set { this[SteuertextFieldID] = value; }
		}
		/// <summary>
		/// Steuertext value for the record (string).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="Steuertext">Steuertext</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string SteuertextValue
		{
			get { return GetString(SteuertextFieldID); }
		}

		/// <summary>
		/// SteuertextEuro value for the record (string).
		/// </summary>
		public string SteuertextEuro
		{
			get { return GetNullableString(SteuertextEuroFieldID); }
			set { this[SteuertextEuroFieldID] = value; }
		}
		/// <summary>
		/// SteuertextEuro value for the record (string).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="SteuertextEuro">SteuertextEuro</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string SteuertextEuroValue
		{
			get { return GetString(SteuertextEuroFieldID); }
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
			get { return typeof(TempPrintPJRechnungenSteuerItem); }
		}
		#endregion
		#region Methods, Create, Fetch, Delete
		/// <summary>
		/// Creates a new TempPrintPJRechnungenSteuerItem entity.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="printPosID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="steuercode">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static TempPrintPJRechnungenSteuerItem Create(IEntityAdapter adapter, int connID, short iD, int printPosID, short steuercode, int infodruckId, DateTime infodruckDatum)
		{
			// All six key fields must be given; the item holds only the keys and adapter until
			// stored.
			return new TempPrintPJRechnungenSteuerItem(connID, iD, printPosID, steuercode, infodruckId, infodruckDatum) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch the corresponding TempPrintPJRechnungenSteuerItem entity and by those primary key(s).
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="printPosID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="steuercode">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static TempPrintPJRechnungenSteuerItem Fetch(IEntityAdapter adapter, int connID, short iD, int printPosID, short steuercode, int infodruckId, DateTime infodruckDatum)
		{
			// Shortcut that fetches without snapshot isolation.
			return Fetch(adapter, connID, iD, printPosID, steuercode, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Fetch the corresponding TempPrintPJRechnungenSteuerItem entity and by those primary key(s).
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="printPosID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="steuercode">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		/// <param name="uncommittedSnapshot">Specified whether the data is fetched using a snapshot isolation level. Defaults to <b>false</b>.</param>
		public static TempPrintPJRechnungenSteuerItem Fetch(IEntityAdapter adapter, int connID, short iD, int printPosID, short steuercode, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			// All six keys go into the clause; leaving out Steuercode or PrintPosID would no
			// longer identify one row.
			QueryParameterList parameters				= new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(PrintPosIDFieldID, printPosID);
			parameters.AddClauseParameter(SteuercodeFieldID, steuercode);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch TempPrintPJRechnungenSteuerItem entity by using the specified set of parameters.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> value.</param>
		public static TempPrintPJRechnungenSteuerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The query is built entirely by the caller; what comes back for zero or several
			// matches depends on the adapter.
			return adapter.Fetch<TempPrintPJRechnungenSteuerItem>(parameters);
		}

		/// <summary>
		/// Delete a <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerItem">TempPrintPJRechnungenSteuerItem</see> entity.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="printPosID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="steuercode">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, short iD, int printPosID, short steuercode, int infodruckId, DateTime infodruckDatum)
		{
			// Delete needs only the keys, so a bare instance holding all six key fields is built
			// and no row is read first.
			TempPrintPJRechnungenSteuerItem instance					= new TempPrintPJRechnungenSteuerItem(connID, iD, printPosID, steuercode, infodruckId, infodruckDatum);
			// A failed delete is reported as false rather than thrown.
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
