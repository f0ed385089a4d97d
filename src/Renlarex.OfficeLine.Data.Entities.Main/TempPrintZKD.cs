/*
 * Maps one row of a print table with a four-part key onto the property bag inherited from
 * EntityItem, and pairs it with an EntitySet for groups of such rows. Every typed property reads
 * and writes the same storage through a string field ID, so the constants, the indexer writes and
 * the query parameter names all share one set of keys. Static methods create, fetch and delete
 * rows, and every storage call goes through an IEntityAdapter. The key overloads build a
 * QueryParameterList from ConnID, ID, InfodruckId and InfodruckDatum and pass it on. The set can
 * also look up one of its own items by that same key through the inherited FindFirst.
 */
#pragma warning disable 1591

using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Definition of the ZKD table entity.
	/// </summary>
	[Serializable]
	public class TempPrintZKDItem : EntityItem
	{
		#region Public Field ID constants

		/// <summary>
		/// Each constant is the key under which a value is stored and read back. The properties
		/// below pass it to the typed getters and to the indexer, and Fetch and FindItem use the
		/// first four as parameter names. Changing one string therefore changes the name that every
		/// lookup and query for that field uses.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string IDFieldID = "ID";
		public const string InfodruckIdFieldID = "InfodruckId";
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		public const string InkassotextFieldID = "Inkassotext";
		public const string InkassobezeichnungFieldID = "Inkassobezeichnung";
		public const string SkontoTage1FieldID = "SkontoTage1";
		public const string DatumText1FieldID = "DatumText1";
		public const string SkontoProzent1FieldID = "SkontoProzent1";
		public const string BetragSkonto1FieldID = "BetragSkonto1";
		public const string SkontoTage2FieldID = "SkontoTage2";
		public const string DatumText2FieldID = "DatumText2";
		public const string SkontoProzent2FieldID = "SkontoProzent2";
		public const string BetragSkonto2FieldID = "BetragSkonto2";
		public const string TageTextFieldID = "TageText";
		public const string ProzentTextFieldID = "ProzentText";
		public const string WkzFieldID = "Wkz";
		public const string NettoTageFieldID = "NettoTage";
		public const string DatumTextNettoFieldID = "DatumTextNetto";
		public const string NettoTextFieldID = "NettoText";
		public const string BetragNettoFieldID = "BetragNetto";
		public const string NettoTageTextFieldID = "NettoTageText";
		public const string WkzEuroFieldID = "WkzEuro";
		public const string BetragSkonto1EuroFieldID = "BetragSkonto1Euro";
		public const string BetragSkonto2EuroFieldID = "BetragSkonto2Euro";
		public const string BetragNettoEuroFieldID = "BetragNettoEuro";
		public const string EntsprichtTextFieldID = "EntsprichtText";
		public const string BisTextFieldID = "BisText";
		public const string SofortTextFieldID = "SofortText";
		public const string NettodatumFieldID = "Nettodatum";
		public const string Skontodatum1FieldID = "Skontodatum1";
		public const string Skontodatum2FieldID = "Skontodatum2";
		public const string ValutatextFieldID = "Valutatext";
		public const string ValutadatumFieldID = "Valutadatum";
		public const string KKGesellschaftFieldID = "KKGesellschaft";
		public const string KKGesellschaftTextFieldID = "KKGesellschaftText";
		public const string KKNummerFieldID = "KKNummer";
		public const string KKNummerTextFieldID = "KKNummerText";
		public const string KKGueltigkeitFieldID = "KKGueltigkeit";
		public const string KKGueltigkeitTextFieldID = "KKGueltigkeitText";
		public const string KKInhaberFieldID = "KKInhaber";
		public const string KKInhaberTextFieldID = "KKInhaberText";
		public const string PreNotificationFieldID = "PreNotification";
		public const string AbbuchungsdatumFieldID = "Abbuchungsdatum";
		public const string AbbuchungstextFieldID = "Abbuchungstext";
		public const string SkontoBasisbetragFieldID = "SkontoBasisbetrag";
		public const string SkontoBasisbetragEuroFieldID = "SkontoBasisbetragEuro";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		/// Leaves every field unset and attaches no Adapter. The other constructors chain here
		/// first, so the base EntityItem construction runs before any field is written.
		/// </summary>
		public TempPrintZKDItem() : base()
		{ }

		/// <summary>
		/// Sets only the four key fields and leaves all others unset. Adapter is not assigned here;
		/// Create adds that on top.
		/// </summary>
		public TempPrintZKDItem(Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum) : this()
		{
			ConnID = connID;
			ID = iD;
			InfodruckId = infodruckId;
			InfodruckDatum = infodruckDatum;
		}

		/// <summary>
		/// Runs the parameterless constructor first and then copies from source through the
		/// inherited Clone, which decides how the copy is made.
		/// </summary>
		public TempPrintZKDItem(TempPrintZKDItem source) : this()
		{
			Clone(source);
		}

		#endregion

		#region EntityItem implementation

		/// <summary>
		/// ConnID, ID, InfodruckId and InfodruckDatum form the key that the key constructor,
		/// Create, Fetch, Delete and FindItem all take in the same order and with the same types. A
		/// change to one of these has to be repeated in each of those methods. The key properties
		/// use non-nullable getters and have no Value twin.
		/// </summary>
		public Int32 ConnID { get { return GetInt32(ConnIDFieldID); } set { this[ConnIDFieldID] = value; } }
		public Int16 ID { get { return GetInt16(IDFieldID); } set { this[IDFieldID] = value; } }
		public Int32 InfodruckId { get { return GetInt32(InfodruckIdFieldID); } set { this[InfodruckIdFieldID] = value; } }
		public DateTime InfodruckDatum { get { return GetDateTime(InfodruckDatumFieldID); } set { this[InfodruckDatumFieldID] = value; } }
		/// <summary>
		/// Each non-key field comes as a pair. The read-write property goes through the GetNullable
		/// getter for its type, and the read-only twin with the Value suffix reads the same key
		/// through the plain getter. Writes go only through the read-write property.
		/// </summary>
		public String Inkassotext { get { return GetNullableString(InkassotextFieldID); } set { this[InkassotextFieldID] = value; } }
		/// <summary>
		/// Browsable(false) keeps this Value twin out of designer property grids, and
		/// HiddenForDataBinding is applied alongside it. Because it has no setter, the twin is for
		/// reading only.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String InkassotextValue { get { return GetString(InkassotextFieldID); } }
		public String Inkassobezeichnung { get { return GetNullableString(InkassobezeichnungFieldID); } set { this[InkassobezeichnungFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String InkassobezeichnungValue { get { return GetString(InkassobezeichnungFieldID); } }
		/// <summary>
		/// In this Int16? pair, SkontoTage1 returns the nullable getter's result, while
		/// SkontoTage1Value returns a plain Int16 from GetInt16 for callers that need a
		/// non-nullable number. What GetInt16 returns for a missing value is decided by the base
		/// class.
		/// </summary>
		public Int16? SkontoTage1 { get { return GetNullableInt16(SkontoTage1FieldID); } set { this[SkontoTage1FieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 SkontoTage1Value { get { return GetInt16(SkontoTage1FieldID); } }
		public String DatumText1 { get { return GetNullableString(DatumText1FieldID); } set { this[DatumText1FieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String DatumText1Value { get { return GetString(DatumText1FieldID); } }
		/// <summary>
		/// The Decimal pairs follow the same split. Write a Decimal or null through SkontoProzent1,
		/// and read SkontoProzent1Value where arithmetic needs a plain Decimal.
		/// </summary>
		public Decimal? SkontoProzent1 { get { return GetNullableDecimal(SkontoProzent1FieldID); } set { this[SkontoProzent1FieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SkontoProzent1Value { get { return GetDecimal(SkontoProzent1FieldID); } }
		public Decimal? BetragSkonto1 { get { return GetNullableDecimal(BetragSkonto1FieldID); } set { this[BetragSkonto1FieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BetragSkonto1Value { get { return GetDecimal(BetragSkonto1FieldID); } }
		public Int16? SkontoTage2 { get { return GetNullableInt16(SkontoTage2FieldID); } set { this[SkontoTage2FieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 SkontoTage2Value { get { return GetInt16(SkontoTage2FieldID); } }
		public String DatumText2 { get { return GetNullableString(DatumText2FieldID); } set { this[DatumText2FieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String DatumText2Value { get { return GetString(DatumText2FieldID); } }
		public Decimal? SkontoProzent2 { get { return GetNullableDecimal(SkontoProzent2FieldID); } set { this[SkontoProzent2FieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SkontoProzent2Value { get { return GetDecimal(SkontoProzent2FieldID); } }
		public Decimal? BetragSkonto2 { get { return GetNullableDecimal(BetragSkonto2FieldID); } set { this[BetragSkonto2FieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BetragSkonto2Value { get { return GetDecimal(BetragSkonto2FieldID); } }
		public String TageText { get { return GetNullableString(TageTextFieldID); } set { this[TageTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String TageTextValue { get { return GetString(TageTextFieldID); } }
		public String ProzentText { get { return GetNullableString(ProzentTextFieldID); } set { this[ProzentTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String ProzentTextValue { get { return GetString(ProzentTextFieldID); } }
		public String Wkz { get { return GetNullableString(WkzFieldID); } set { this[WkzFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String WkzValue { get { return GetString(WkzFieldID); } }
		public Int16? NettoTage { get { return GetNullableInt16(NettoTageFieldID); } set { this[NettoTageFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 NettoTageValue { get { return GetInt16(NettoTageFieldID); } }
		public String DatumTextNetto { get { return GetNullableString(DatumTextNettoFieldID); } set { this[DatumTextNettoFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String DatumTextNettoValue { get { return GetString(DatumTextNettoFieldID); } }
		public String NettoText { get { return GetNullableString(NettoTextFieldID); } set { this[NettoTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String NettoTextValue { get { return GetString(NettoTextFieldID); } }
		public Decimal? BetragNetto { get { return GetNullableDecimal(BetragNettoFieldID); } set { this[BetragNettoFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BetragNettoValue { get { return GetDecimal(BetragNettoFieldID); } }
		public String NettoTageText { get { return GetNullableString(NettoTageTextFieldID); } set { this[NettoTageTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String NettoTageTextValue { get { return GetString(NettoTageTextFieldID); } }
		public String WkzEuro { get { return GetNullableString(WkzEuroFieldID); } set { this[WkzEuroFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String WkzEuroValue { get { return GetString(WkzEuroFieldID); } }
		/// <summary>
		/// The Euro-suffixed amounts are stored under their own keys, separate from BetragSkonto1,
		/// BetragSkonto2 and BetragNetto. Nothing in this class derives one from the other, so the
		/// caller has to write each of them.
		/// </summary>
		public Decimal? BetragSkonto1Euro { get { return GetNullableDecimal(BetragSkonto1EuroFieldID); } set { this[BetragSkonto1EuroFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BetragSkonto1EuroValue { get { return GetDecimal(BetragSkonto1EuroFieldID); } }
		public Decimal? BetragSkonto2Euro { get { return GetNullableDecimal(BetragSkonto2EuroFieldID); } set { this[BetragSkonto2EuroFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BetragSkonto2EuroValue { get { return GetDecimal(BetragSkonto2EuroFieldID); } }
		public Decimal? BetragNettoEuro { get { return GetNullableDecimal(BetragNettoEuroFieldID); } set { this[BetragNettoEuroFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BetragNettoEuroValue { get { return GetDecimal(BetragNettoEuroFieldID); } }
		public String EntsprichtText { get { return GetNullableString(EntsprichtTextFieldID); } set { this[EntsprichtTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String EntsprichtTextValue { get { return GetString(EntsprichtTextFieldID); } }
		public String BisText { get { return GetNullableString(BisTextFieldID); } set { this[BisTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String BisTextValue { get { return GetString(BisTextFieldID); } }
		public String SofortText { get { return GetNullableString(SofortTextFieldID); } set { this[SofortTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String SofortTextValue { get { return GetString(SofortTextFieldID); } }
		/// <summary>
		/// In the DateTime? pairs, assigning null to Nettodatum stores null in the indexer under
		/// that key, and NettodatumValue reads the same key through GetDateTime as a non-nullable
		/// DateTime.
		/// </summary>
		public DateTime? Nettodatum { get { return GetNullableDateTime(NettodatumFieldID); } set { this[NettodatumFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime NettodatumValue { get { return GetDateTime(NettodatumFieldID); } }
		public DateTime? Skontodatum1 { get { return GetNullableDateTime(Skontodatum1FieldID); } set { this[Skontodatum1FieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime Skontodatum1Value { get { return GetDateTime(Skontodatum1FieldID); } }
		public DateTime? Skontodatum2 { get { return GetNullableDateTime(Skontodatum2FieldID); } set { this[Skontodatum2FieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime Skontodatum2Value { get { return GetDateTime(Skontodatum2FieldID); } }
		public String Valutatext { get { return GetNullableString(ValutatextFieldID); } set { this[ValutatextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String ValutatextValue { get { return GetString(ValutatextFieldID); } }
		public DateTime? Valutadatum { get { return GetNullableDateTime(ValutadatumFieldID); } set { this[ValutadatumFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime ValutadatumValue { get { return GetDateTime(ValutadatumFieldID); } }
		public String KKGesellschaft { get { return GetNullableString(KKGesellschaftFieldID); } set { this[KKGesellschaftFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKGesellschaftValue { get { return GetString(KKGesellschaftFieldID); } }
		public String KKGesellschaftText { get { return GetNullableString(KKGesellschaftTextFieldID); } set { this[KKGesellschaftTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKGesellschaftTextValue { get { return GetString(KKGesellschaftTextFieldID); } }
		public String KKNummer { get { return GetNullableString(KKNummerFieldID); } set { this[KKNummerFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKNummerValue { get { return GetString(KKNummerFieldID); } }
		public String KKNummerText { get { return GetNullableString(KKNummerTextFieldID); } set { this[KKNummerTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKNummerTextValue { get { return GetString(KKNummerTextFieldID); } }
		public String KKGueltigkeit { get { return GetNullableString(KKGueltigkeitFieldID); } set { this[KKGueltigkeitFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKGueltigkeitValue { get { return GetString(KKGueltigkeitFieldID); } }
		public String KKGueltigkeitText { get { return GetNullableString(KKGueltigkeitTextFieldID); } set { this[KKGueltigkeitTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKGueltigkeitTextValue { get { return GetString(KKGueltigkeitTextFieldID); } }
		public String KKInhaber { get { return GetNullableString(KKInhaberFieldID); } set { this[KKInhaberFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKInhaberValue { get { return GetString(KKInhaberFieldID); } }
		public String KKInhaberText { get { return GetNullableString(KKInhaberTextFieldID); } set { this[KKInhaberTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String KKInhaberTextValue { get { return GetString(KKInhaberTextFieldID); } }
		public String PreNotification { get { return GetNullableString(PreNotificationFieldID); } set { this[PreNotificationFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String PreNotificationValue { get { return GetString(PreNotificationFieldID); } }
		public DateTime? Abbuchungsdatum { get { return GetNullableDateTime(AbbuchungsdatumFieldID); } set { this[AbbuchungsdatumFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime AbbuchungsdatumValue { get { return GetDateTime(AbbuchungsdatumFieldID); } }
		public String Abbuchungstext { get { return GetNullableString(AbbuchungstextFieldID); } set { this[AbbuchungstextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String AbbuchungstextValue { get { return GetString(AbbuchungstextFieldID); } }
		/// <summary>
		/// SkontoBasisbetrag and its Euro counterpart are stored values like the other amounts. No
		/// property here computes them from the discount or net fields.
		/// </summary>
		public Decimal? SkontoBasisbetrag { get { return GetNullableDecimal(SkontoBasisbetragFieldID); } set { this[SkontoBasisbetragFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SkontoBasisbetragValue { get { return GetDecimal(SkontoBasisbetragFieldID); } }
		public Decimal? SkontoBasisbetragEuro { get { return GetNullableDecimal(SkontoBasisbetragEuroFieldID); } set { this[SkontoBasisbetragEuroFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal SkontoBasisbetragEuroValue { get { return GetDecimal(SkontoBasisbetragEuroFieldID); } }
		/// <summary>
		/// Timestamp has no nullable/Value split. It reads a byte array through GetBytes and can be
		/// written, yet it is hidden from property grids and marked HiddenForDataBinding like the
		/// Value twins.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp { get { return GetBytes(TimestampFieldID); } set { this[TimestampFieldID] = value; } }

		/// <summary>
		/// Reports the concrete item type to the base class. TempPrintZKDSet reports this same
		/// type.
		/// </summary>
		public override Type EntityType { get { return typeof(TempPrintZKDItem); } }

		#endregion

		#region Public Factory Methods

		/// <summary>
		/// Builds an item with only its key set and attaches the given adapter to it. Nothing is
		/// read from or written to storage here.
		/// </summary>
		public static TempPrintZKDItem Create(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			var instance = new TempPrintZKDItem(connID, iD, infodruckId, infodruckDatum);
			instance.Adapter = adapter;
			return instance;
		}

		/// <summary>
		/// Convenience overload that fixes uncommittedSnapshot to false and delegates to the
		/// six-argument Fetch.
		/// </summary>
		public static TempPrintZKDItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Turns the key into a QueryParameterList. The object initializer sets the snapshot flag
		/// before any clause is added, then one clause parameter per key field is appended under
		/// its field ID constant, and the list goes to the general Fetch overload.
		/// </summary>
		public static TempPrintZKDItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList
			{
				UncommittedSnapshot = uncommittedSnapshot
			};
			// The four key fields are added in the same order as the method's parameters, each
			// named by its field ID constant.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Every item Fetch ends here. The adapter runs the query and builds the result, so what
		/// comes back when no row matches is decided by IEntityAdapter.Fetch.
		/// </summary>
		public static TempPrintZKDItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintZKDItem>(parameters);
		}

		#endregion

		#region Public Delete by keys

		/// <summary>
		/// Deletes by key without reading the row first. A throwaway item holding just the four key
		/// values is handed to the adapter, and only the IsSucceeded flag of the result is
		/// returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			var instance = new TempPrintZKDItem(connID, iD, infodruckId, infodruckDatum);
			// No Adapter is assigned to this instance; it serves only as the key carrier passed to
			// TryDelete.
			return adapter.TryDelete(instance).IsSucceeded;
		}

		#endregion

		#region Private and protected methods

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}

	/// <summary>
	/// Definition of the ZKD table entity set.
	/// </summary>
	[Serializable]
	public class TempPrintZKDSet : EntitySet<TempPrintZKDItem>
	{
		public TempPrintZKDSet() : base()
		{
		}

		#region EntitySet implementation

		/// <summary>
		/// Returns the item type rather than TempPrintZKDSet, matching TempPrintZKDItem.EntityType,
		/// so both report the same row type to their base classes.
		/// </summary>
		public override Type EntityType { get { return typeof(TempPrintZKDItem); } }

		#endregion

		#region Public Factory Methods

		/// <summary>
		/// Same chain as the item Fetch: uncommittedSnapshot defaults to false.
		/// </summary>
		public static TempPrintZKDSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Unlike the item overload, this adds no clause parameters, so the QueryParameterList
		/// carries only the snapshot flag. To filter, build the list yourself and call the next
		/// overload.
		/// </summary>
		public static TempPrintZKDSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList
			{
				UncommittedSnapshot = uncommittedSnapshot
			};
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Every set Fetch ends here and asks the adapter for a TempPrintZKDSet directly.
		/// </summary>
		public static TempPrintZKDSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintZKDSet>(parameters);
		}

		#endregion

		#region FindItem method

		/// <summary>
		/// Takes no adapter and searches through the set's inherited FindFirst. All four key fields
		/// are matched by equality, so an item qualifies only when every key value agrees. For
		/// example, an item with the same ConnID, ID and InfodruckId but a different InfodruckDatum
		/// is not a match.
		/// </summary>
		public TempPrintZKDItem FindItem(Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
            // The predicates are built from the item's field ID constants, so they test the same
            // keys the properties store under.
            var parameters = new PredicatePropertyCollection();
            parameters.AddEquals(TempPrintZKDItem.ConnIDFieldID, connID);
            parameters.AddEquals(TempPrintZKDItem.IDFieldID, iD);
            parameters.AddEquals(TempPrintZKDItem.InfodruckIdFieldID, infodruckId);
            parameters.AddEquals(TempPrintZKDItem.InfodruckDatumFieldID, infodruckDatum);

            // The result, including the no-match case, is whatever the inherited FindFirst returns
            // for these four predicates.
            return FindFirst(parameters);
		}

		#endregion
	}
} // Renlarex.OfficeLine.Data.Entities.Main
