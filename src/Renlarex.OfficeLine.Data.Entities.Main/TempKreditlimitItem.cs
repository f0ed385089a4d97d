/*
 * Represents one row of a credit-limit working table as a serializable entity. Its values live in
 * the base EntityItem field store and are addressed by the string field IDs declared below. Five
 * fields (Matchcode, Kto, WKz, WKzKK, ConnID) act as the key: the keyed constructor, Create, the
 * keyed Fetch and Delete all take exactly these five values. The Fetch overloads narrow step by
 * step from key values to a QueryParameterList and finally to the adapter. Create and Delete build
 * an item locally, and only Create attaches the adapter to it.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class TempKreditlimitItem : EntityItem
    {
        #region Constants

        /// <summary>
        /// Each constant is both the key used with the base indexer and Get* readers and the name
        /// sent as a clause parameter in Fetch. TempKreditlimitSet repeats some of these names as
        /// string literals, so renaming one here must be mirrored there.
        /// </summary>
        public const string MatchcodeFieldID = "Matchcode";
        public const string KtoFieldID = "Kto";
        public const string WKzFieldID = "WKz";
        public const string WKzKKFieldID = "WKzKK";
        public const string ConnIDFieldID = "ConnID";
        public const string AdresseFieldID = "Adresse";
        public const string MAdresseFieldID = "MAdresse";
        public const string KreditlimitFieldID = "Kreditlimit";
        public const string RechnungFieldID = "Rechnung";
        public const string ZahlungFieldID = "Zahlung";
        public const string RechnungKKFieldID = "RechnungKK";
        public const string ZahlungKKFieldID = "ZahlungKK";
        public const string EULandFieldID = "EULand";
        public const string GruppeFieldID = "Gruppe";
        public const string KtoArtFieldID = "KtoArt";
        public const string MandantFieldID = "Mandant";
        public const string SaldoEWFieldID = "SaldoEW";
        public const string KreditlimitEWFieldID = "KreditlimitEW";
        public const string SaldoKKFieldID = "SaldoKK";
        public const string BesteuerungFieldID = "Besteuerung";
        public const string BetragWaWiFieldID = "BetragWaWi";

        /// <summary>
        /// Timestamp is kept apart from the data fields; it is read and written as raw bytes
        /// through GetBytes and is hidden from binding below.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        public TempKreditlimitItem() { }

        /// <summary>
        /// Sets only the five key fields and leaves all other fields unset. No adapter is attached
        /// here; Create adds that on top.
        /// </summary>
        public TempKreditlimitItem(string matchcode, string kto, string wKz, string wKzKK, int connID)
        {
            Matchcode = matchcode;
            Kto = kto;
            WKz = wKz;
            WKzKK = wKzKK;
            ConnID = connID;
        }
        
        /// <summary>
        /// Delegates copying to the base Clone method, so how deep the copy goes is decided there
        /// and not in this class.
        /// </summary>
        public TempKreditlimitItem(TempKreditlimitItem source)
        {
            Clone(source);
        }

        #endregion

        #region Properties

		/// <summary>
		/// Key field, read with GetString rather than GetNullableString, so unlike the optional
		/// fields it has no nullable or separate Value form.
		/// </summary>
		public string Matchcode
		{
			get { return GetString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
        }
        public string Kto
        {
            get { return GetString(KtoFieldID); }
            set { this[KtoFieldID] = value; }
        }
        public string WKz
        {
            get { return GetString(WKzFieldID); }
            set { this[WKzFieldID] = value; }
        }
        public string WKzKK
        {
            get { return GetString(WKzKKFieldID); }
            set { this[WKzKKFieldID] = value; }
        }
        /// <summary>
        /// ConnID is the only integer part of the key and, like the other key fields, is
        /// non-nullable.
        /// </summary>
        public int ConnID
        {
            get { return GetInt32(ConnIDFieldID); }
            set { this[ConnIDFieldID] = value; }
        }
        /// <summary>
        /// Optional fields come in pairs. The public property reads through a GetNullable* getter
        /// and can be set, while the matching ...Value property reads the same field ID through the
        /// plain getter and has no setter.
        /// </summary>
        public Nullable<int> Adresse
        {
            get { return GetNullableInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
        }
        /// <summary>
        /// HiddenForDataBinding and Browsable(false) keep this non-nullable view from appearing
        /// beside Adresse in bindings and property grids. The same pattern repeats for every
        /// ...Value property.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
		public int AdresseValue
		{
			get { return GetInt32(AdresseFieldID); }
        }
		/// <summary>
		/// MAdresse is stored as a string, unlike Adresse, which is an int, although both use the
		/// same nullable/Value pairing.
		/// </summary>
		public string MAdresse
		{
			get { return GetNullableString(MAdresseFieldID); }
			set { this[MAdresseFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public string MAdresseValue
		{
			get { return GetString(MAdresseFieldID); }
        }
        /// <summary>
        /// The decimal amount fields (Kreditlimit, Rechnung, Zahlung and their KK, EW and WaWi
        /// counterparts) all share this shape; only the field ID differs between them.
        /// </summary>
        public Nullable<decimal> Kreditlimit
        {
            get { return GetNullableDecimal(KreditlimitFieldID); }
            set { this[KreditlimitFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal KreditlimitValue
		{
			get { return GetDecimal(KreditlimitFieldID); }
        }
        public Nullable<decimal> Rechnung
        {
            get { return GetNullableDecimal(RechnungFieldID); }
            set { this[RechnungFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal RechnungValue
		{
			get { return GetDecimal(RechnungFieldID); }
        }
        public Nullable<decimal> Zahlung
        {
            get { return GetNullableDecimal(ZahlungFieldID); }
            set { this[ZahlungFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal ZahlungValue
		{
			get { return GetDecimal(ZahlungFieldID); }
        }
        public Nullable<decimal> RechnungKK
        {
            get { return GetNullableDecimal(RechnungKKFieldID); }
            set { this[RechnungKKFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal RechnungKKValue
		{
			get { return GetDecimal(RechnungKKFieldID); }
        }
        public Nullable<decimal> ZahlungKK
        {
            get { return GetNullableDecimal(ZahlungKKFieldID); }
            set { this[ZahlungKKFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal ZahlungKKValue
		{
			get { return GetDecimal(ZahlungKKFieldID); }
        }
		public string EULand
		{
			get { return GetNullableString(EULandFieldID); }
			set { this[EULandFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public string EULandValue
		{
			get { return GetString(EULandFieldID); }
        }
		public string Gruppe
		{
			get { return GetNullableString(GruppeFieldID); }
			set { this[GruppeFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public string GruppeValue
		{
			get { return GetString(GruppeFieldID); }
        }
		public string KtoArt
		{
			get { return GetNullableString(KtoArtFieldID); }
			set { this[KtoArtFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public string KtoArtValue
		{
			get { return GetString(KtoArtFieldID); }
        }
        /// <summary>
        /// Mandant and Besteuerung are stored as short, and TempKreditlimitSet filters on Mandant
        /// with a short value of the same type.
        /// </summary>
        public Nullable<short> Mandant
        {
            get { return GetNullableInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public short MandantValue
		{
			get { return GetInt16(MandantFieldID); }
        }
        public Nullable<decimal> SaldoEW
        {
            get { return GetNullableDecimal(SaldoEWFieldID); }
            set { this[SaldoEWFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal SaldoEWValue
		{
			get { return GetDecimal(SaldoEWFieldID); }
        }
        public Nullable<decimal> KreditlimitEW
        {
            get { return GetNullableDecimal(KreditlimitEWFieldID); }
            set { this[KreditlimitEWFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal KreditlimitEWValue
		{
			get { return GetDecimal(KreditlimitEWFieldID); }
        }
        public Nullable<decimal> SaldoKK
        {
            get { return GetNullableDecimal(SaldoKKFieldID); }
            set { this[SaldoKKFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal SaldoKKValue
		{
			get { return GetDecimal(SaldoKKFieldID); }
        }
        public Nullable<short> Besteuerung
        {
            get { return GetNullableInt16(BesteuerungFieldID); }
            set { this[BesteuerungFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public short BesteuerungValue
		{
			get { return GetInt16(BesteuerungFieldID); }
        }
        public Nullable<decimal> BetragWaWi
        {
            get { return GetNullableDecimal(BetragWaWiFieldID); }
            set { this[BetragWaWiFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal BetragWaWiValue
		{
			get { return GetDecimal(BetragWaWiFieldID); }
        }
        
        /// <summary>
        /// Hidden from binding and property grids like the Value properties, but it has a setter,
        /// so the byte array can be written back.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <summary>
        /// Reports this concrete type to the base class; TempKreditlimitSet returns the same type
        /// from its own EntityType.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof (TempKreditlimitItem); }
        }

        #endregion

        #region Static Methods

        /// <summary>
        /// Builds an item in memory from the five key fields and attaches the adapter. Nothing is
        /// read from or written to the store here.
        /// </summary>
        public static TempKreditlimitItem Create(IEntityAdapter adapter, string matchcode, string kto, string wKz, string wKzKK, int connID)
        {
            var item = new TempKreditlimitItem(matchcode, kto, wKz, wKzKK, connID);
            item.Adapter = adapter;

            return item;
        }

        public static TempKreditlimitItem Fetch(IEntityAdapter adapter, string matchcode, string kto, string wKz, string wKzKK, int connID)
        {
            // Defaults uncommittedSnapshot to false. For example, Fetch(a, "M1", "1000", "X", "Y",
            // 7) becomes the seven-argument call with false, which then adds five clause
            // parameters.
            return Fetch(adapter, matchcode, kto, wKz, wKzKK, connID, false);
        }

        public static TempKreditlimitItem Fetch(IEntityAdapter adapter, string matchcode, string kto, string wKz, string wKzKK, 
            int connID, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            // The flag travels inside the parameter list, so both keyed Fetch paths end in the
            // same adapter call whatever the snapshot choice.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // Each key value is added under its field ID constant, so the clause names match the
            // names the indexer uses.
            parameters.AddClauseParameter(MatchcodeFieldID, matchcode);
            parameters.AddClauseParameter(KtoFieldID, kto);
            parameters.AddClauseParameter(WKzFieldID, wKz);
            parameters.AddClauseParameter(WKzKKFieldID, wKzKK);
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Every Fetch overload ends here. The query itself, and what comes back when no row
        /// matches, are left to adapter.Fetch.
        /// </summary>
        public static TempKreditlimitItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempKreditlimitItem>(parameters);
        }

        public static bool Delete(IEntityAdapter adapter, string matchcode, string kto, string wKz, string wKzKK, int connID)
        {
            // The item carries only the key fields, and it is passed to TryDelete without an
            // adapter attached.
            var item = new TempKreditlimitItem(matchcode, kto, wKz, wKzKK, connID);
            var result = adapter.TryDelete(item);

            // Only the success flag of the delete result reaches the caller; any other detail in
            // the result is dropped.
            return result.IsSucceeded;
        }

        #endregion

        #region Template Methods

        /// <summary>
        /// Bestehende Beziehungen zum Übergeordneten Schlüsselfeld aktualisieren
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    }
}
