/*
 * Defines a supplier-price row whose values are kept in the base item store under FieldID strings.
 * The key is Kto, ConnID and Mandant, and Create, Fetch and Delete each take exactly those three
 * values. The key-based Fetch overloads build a QueryParameterList and pass it on to
 * adapter.Fetch. Delete sends a new key-only item to TryDelete. Each non-key field is nullable and
 * has a hidden Value twin that reads the same field through the non-nullable getter.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Row of a temporary supplier-price table, keyed by Kto, ConnID and Mandant.
    /// </summary>
    [Serializable]
    public class TempLieferantenpreiseItem : EntityItem
    {
        #region Constants

        /// <summary>
        /// The first three constants form the key; TempLieferantenpreiseSet filters by the literal
        /// "Mandant" and searches by all three as literal strings.
        /// </summary>
        public const string KtoFieldID = "Kto";
        public const string ConnIDFieldID = "ConnID";
        public const string MandantFieldID = "Mandant";
        /// <summary>
        /// In this row Matchcode is a non-key, nullable string, while the credit-limit row uses a
        /// field of the same name as a key.
        /// </summary>
        public const string MatchcodeFieldID = "Matchcode";
        public const string EinzelpreisFieldID = "Einzelpreis";
        public const string IstStaffelFieldID = "IstStaffel";
        /// <summary>
        /// Spelled Wkz, not WKz as in the credit-limit row, so use this constant rather than
        /// retyping the name.
        /// </summary>
        public const string WkzFieldID = "Wkz";
        public const string MindestmengeFieldID = "Mindestmenge";
        public const string MengeneinheitFieldID = "Mengeneinheit";

        /// <summary>
        /// Like the other rows, Timestamp is a byte-array field outside the key.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        public TempLieferantenpreiseItem() { }

        /// <summary>
        /// Unlike the other records, Mandant is here part of the key and is held as a non-nullable
        /// short.
        /// </summary>
        public TempLieferantenpreiseItem(string kto, int connID, short mandant)
        {
            // Only the three key fields are set; every other field stays unset, so the nullable
            // properties read through their nullable getters.
            Kto = kto;
            ConnID = connID;
            Mandant = mandant;
        }
        
        public TempLieferantenpreiseItem(TempLieferantenpreiseItem source)
        {
            // Fills this new instance from source through the base Clone.
            Clone(source);
        }

        #endregion

        #region Properties

		public string Kto
		{
			get { return GetString(KtoFieldID); }
			set { this[KtoFieldID] = value; }
        }
        public int ConnID
        {
            get { return GetInt32(ConnIDFieldID); }
            set { this[ConnIDFieldID] = value; }
        }
        /// <summary>
        /// Non-nullable because it is a key field; it is read with GetInt16 without a nullable
        /// variant.
        /// </summary>
        public short Mandant
        {
            // The setter stores the short as given, and the same type is passed to the clause in
            // Fetch and to the predicate in the set's FindItem.
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
		public string Matchcode
		{
			// Matchcode and MatchcodeValue read the same field through GetNullableString and
			// GetString; only Matchcode can be written.
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public string MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
        }
        public Nullable<decimal> Einzelpreis
        {
            get { return GetNullableDecimal(EinzelpreisFieldID); }
            set { this[EinzelpreisFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal EinzelpreisValue
		{
			get { return GetDecimal(EinzelpreisFieldID); }
        }
        /// <summary>
        /// Unlike IstOhneFLIFO elsewhere, this flag is exposed as the raw nullable short rather
        /// than as a bool.
        /// </summary>
        public Nullable<short> IstStaffel
        {
            // No conversion is applied, so callers must read the short value themselves;
            // IstStaffelValue reads the same field through GetInt16.
            get { return GetNullableInt16(IstStaffelFieldID); }
            set { this[IstStaffelFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public short IstStaffelValue
		{
			get { return GetInt16(IstStaffelFieldID); }
        }
		public string Wkz
		{
			get { return GetNullableString(WkzFieldID); }
			set { this[WkzFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public string WkzValue
		{
			get { return GetString(WkzFieldID); }
        }
        /// <summary>
        /// Mindestmenge is a nullable decimal; MindestmengeValue gives the same field as a plain
        /// decimal.
        /// </summary>
        public Nullable<decimal> Mindestmenge
        {
            get { return GetNullableDecimal(MindestmengeFieldID); }
            set { this[MindestmengeFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal MindestmengeValue
		{
			get { return GetDecimal(MindestmengeFieldID); }
        }
		public string Mengeneinheit
		{
			get { return GetNullableString(MengeneinheitFieldID); }
			set { this[MengeneinheitFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public string MengeneinheitValue
		{
			get { return GetString(MengeneinheitFieldID); }
        }
        
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            // The byte array is read and written as a whole field value through GetBytes and the
            // indexer.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        public override Type EntityType
        {
            // Matches the type named by TempLieferantenpreiseSet.EntityType.
            get { return typeof (TempLieferantenpreiseItem); }
        }

        #endregion

        #region Static Methods

        /// <summary>
        /// Only attaches the adapter to a key-only item; nothing is stored here.
        /// </summary>
        public static TempLieferantenpreiseItem Create(IEntityAdapter adapter, string kto, int connID, short mandant)
        {
            var item = new TempLieferantenpreiseItem(kto, connID, mandant);
            // The adapter travels with the item, while the item built in Delete has none.
            item.Adapter = adapter;

            return item;
        }

        public static TempLieferantenpreiseItem Fetch(IEntityAdapter adapter, string kto, int connID, short mandant)
        {
            // Passing false selects a read without an uncommitted snapshot.
            return Fetch(adapter, kto, connID, mandant, false);
        }

        /// <summary>
        /// The three key fields fully identify one row.
        /// </summary>
        public static TempLieferantenpreiseItem Fetch(IEntityAdapter adapter, string kto, int connID, short mandant, 
            bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            // The flag rides on the same list as the three clauses.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            parameters.AddClauseParameter(KtoFieldID, kto);
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            // Mandant is added as a short, the same type its property holds.
            parameters.AddClauseParameter(MandantFieldID, mandant);
            
            return Fetch(adapter, parameters);
        }

        public static TempLieferantenpreiseItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All key-based Fetch calls end here; a caller may also pass a custom list.
            return adapter.Fetch<TempLieferantenpreiseItem>(parameters);
        }

        /// <summary>
        /// Deletes by key through a new item; failure is returned as false rather than thrown.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string kto, int connID, short mandant)
        {
            var item = new TempLieferantenpreiseItem(kto, connID, mandant);
            // Reduces TryDelete's result to IsSucceeded, so the cause of a failed delete is lost.
            var result = adapter.TryDelete(item);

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
