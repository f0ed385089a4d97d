/*
 * Defines a stock-valuation row whose values live in the base EntityItem field store, where each
 * one is addressed by a FieldID string. Typed getters read the fields and the indexer writes them.
 * The six key fields are set by the key constructor, and Create, Fetch and Delete all build or
 * query by those same six values. The key-based Fetch overloads put the key into a
 * QueryParameterList and pass it to the general overload, which calls adapter.Fetch. Each nullable
 * decimal field has a hidden Value twin that reads the same field through the non-nullable getter.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Row of a temporary stock-valuation table, keyed by Artikelnummer, AuspraegungID, Datum,
    /// Lagerkennung, FLIFOCounter and ConnID.
    /// </summary>
    [Serializable]
    public class TempLagerbewertungItem : EntityItem
    {
        #region Constants

        /// <summary>
        /// The first six constants are the key columns that the constructor, Fetch and Delete use;
        /// TempLagerbewertungSet.FindItem repeats them as literal strings.
        /// </summary>
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string DatumFieldID = "Datum";
        public const string LagerkennungFieldID = "Lagerkennung";
        public const string FLIFOCounterFieldID = "FLIFOCounter";
        public const string ConnIDFieldID = "ConnID";
        /// <summary>
        /// These fields are not part of the key; the first four are decimals, and IstOhneFLIFO is
        /// stored as a short flag.
        /// </summary>
        public const string BestandFieldID = "Bestand";
        public const string MittlererEKFieldID = "MittlererEK";
        public const string LetzterEKFieldID = "LetzterEK";
        public const string KalkulatorischerEKFieldID = "KalkulatorischerEK";
        public const string IstOhneFLIFOFieldID = "IstOhneFLIFO";

        /// <summary>
        /// Timestamp is a byte-array field outside the key; neither the constructor nor Fetch sets
        /// it.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion

        #region Constructors

        /// <summary>
        /// Leaves every field unset; the key fields must be assigned through their properties
        /// before the item names a row.
        /// </summary>
        public TempLagerbewertungItem() { }

        /// <summary>
        /// Datum is part of the key, so rows for the same article and warehouse on different dates
        /// are separate rows.
        /// </summary>
        public TempLagerbewertungItem(string artikelnummer, int auspraegungID, 
            DateTime datum, string lagerkennung, int fLIFOCounter, int connID)
        {
            // Each assignment goes through a property setter and therefore through the indexer
            // under the matching FieldID.
            Artikelnummer = artikelnummer;
            AuspraegungID = auspraegungID;
            Datum = datum;
            Lagerkennung = lagerkennung;
            FLIFOCounter = fLIFOCounter;
            ConnID = connID;
        }
        
        public TempLagerbewertungItem(TempLagerbewertungItem source)
        {
            // Pulls the field values of source into this new instance through the base Clone.
            Clone(source);
        }

        #endregion

        #region Properties

		public string Artikelnummer
		{
			get { return GetString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
        }
        public int AuspraegungID
        {
            get { return GetInt32(AuspraegungIDFieldID); }
            set { this[AuspraegungIDFieldID] = value; }
        }
        /// <summary>
        /// Held as a full DateTime, so two values that differ only in the time of day are different
        /// keys.
        /// </summary>
        public DateTime Datum
        {
            get { return GetDateTime(DatumFieldID); }
            set { this[DatumFieldID] = value; }
        }
		public string Lagerkennung
		{
			get { return GetString(LagerkennungFieldID); }
			set { this[LagerkennungFieldID] = value; }
        }
        public int FLIFOCounter
        {
            get { return GetInt32(FLIFOCounterFieldID); }
            set { this[FLIFOCounterFieldID] = value; }
        }
        public int ConnID
        {
            get { return GetInt32(ConnIDFieldID); }
            set { this[ConnIDFieldID] = value; }
        }
        /// <summary>
        /// Bestand returns null-aware values, while BestandValue reads the same field through
        /// GetDecimal; only Bestand has a setter.
        /// </summary>
        public Nullable<decimal> Bestand
        {
            get { return GetNullableDecimal(BestandFieldID); }
            set { this[BestandFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal BestandValue
		{
			get { return GetDecimal(BestandFieldID); }
        }
        public Nullable<decimal> MittlererEK
        {
            get { return GetNullableDecimal(MittlererEKFieldID); }
            set { this[MittlererEKFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal MittlererEKValue
		{
			get { return GetDecimal(MittlererEKFieldID); }
        }
        public Nullable<decimal> LetzterEK
        {
            get { return GetNullableDecimal(LetzterEKFieldID); }
            set { this[LetzterEKFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal LetzterEKValue
		{
			get { return GetDecimal(LetzterEKFieldID); }
        }
        public Nullable<decimal> KalkulatorischerEK
        {
            get { return GetNullableDecimal(KalkulatorischerEKFieldID); }
            set { this[KalkulatorischerEKFieldID] = value; }
        }
        [HiddenForDataBinding]
        [Browsable(false)]
		public decimal KalkulatorischerEKValue
		{
			get { return GetDecimal(KalkulatorischerEKFieldID); }
        }
        /// <summary>
        /// Stored as a short. Writing true stores -1 and false stores 0. Reading treats any nonzero
        /// value as true, so both -1 and 1 read back as true.
        /// </summary>
        public bool IstOhneFLIFO
        {
            // GetInt16 here means the flag has no nullable form; Convert.ToBoolean maps 0 to false
            // and every other short to true.
            get { return Convert.ToBoolean(GetInt16(IstOhneFLIFOFieldID)); }
            set 
            { 
                // Only -1 and 0 are ever written by this setter, so a stored 1 can only come from
                // data written elsewhere.
                if (value == true) 
                    this[IstOhneFLIFOFieldID] = (short) -1; 
                else 
                    this[IstOhneFLIFOFieldID] = (short) 0; 
            }
        }
        
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <summary>
        /// Reports the concrete item type, the same type that TempLagerbewertungSet.EntityType
        /// returns.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof (TempLagerbewertungItem); }
        }

        #endregion

        #region Static Methods

        /// <summary>
        /// Only attaches the adapter; nothing is written until the item is saved.
        /// </summary>
        public static TempLagerbewertungItem Create(IEntityAdapter adapter, string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, int fLIFOCounter, int connID)
        {
            var item = new TempLagerbewertungItem(artikelnummer, auspraegungID, datum, lagerkennung, fLIFOCounter, connID);
            // The adapter is stored on the item itself, whereas the key-only item built in Delete
            // gets none and is handed to the adapter directly.
            item.Adapter = adapter;

            return item;
        }

        public static TempLagerbewertungItem Fetch(IEntityAdapter adapter, string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, int fLIFOCounter, int connID)
        {
            // Passing false selects a read without an uncommitted snapshot.
            return Fetch(adapter, artikelnummer, auspraegungID, datum, lagerkennung, fLIFOCounter, connID, false);
        }

        /// <summary>
        /// Every one of the six key fields becomes a clause parameter, including the exact Datum
        /// value.
        /// </summary>
        public static TempLagerbewertungItem Fetch(IEntityAdapter adapter, string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, int fLIFOCounter, 
            int connID, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            // The snapshot flag is set on the same list that carries the clauses, so both reach
            // the adapter together.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            parameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
            parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
            parameters.AddClauseParameter(DatumFieldID, datum);
            parameters.AddClauseParameter(LagerkennungFieldID, lagerkennung);
            parameters.AddClauseParameter(FLIFOCounterFieldID, fLIFOCounter);
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            
            // Delegates to the general overload, which hands the finished list to adapter.Fetch.
            return Fetch(adapter, parameters);
        }

        public static TempLagerbewertungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every key-based Fetch ends here; callers may also pass their own parameter list with
            // other clauses.
            return adapter.Fetch<TempLagerbewertungItem>(parameters);
        }

        /// <summary>
        /// The item built here holds only key values; TryDelete's result is reduced to a bool.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, int fLIFOCounter, int connID)
        {
            var item = new TempLagerbewertungItem(artikelnummer, auspraegungID, datum, lagerkennung, fLIFOCounter, connID);
            // Only IsSucceeded is taken from the result, so the reason for a failed delete is not
            // passed on.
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
