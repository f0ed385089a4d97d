using System;
using System.Data.SqlClient;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// This class represents the Table A_ALArtikelbewertungKEKHistorie
    /// </summary>
    [Serializable]
    public class ArtikelbewertungKEKHistorieItem : EntityItem {

        /// <summary>Property info for the field ArtikelbewertungKEKHistorieItem.Artikelnummer.</summary>
        public const string ArtikelnummerFieldID = "Artikelnummer";
        /// <summary>Property info for the field ArtikelbewertungKEKHistorieItem.AuspraegungID.</summary>
        public const string AuspraegungIDFieldID = "AuspraegungID";
        /// <summary>Property info for the field ArtikelbewertungKEKHistorieItem.Datum.</summary>
        public const string DatumFieldID = "Datum";
        /// <summary>Property info for the field ArtikelbewertungKEKHistorieItem.Mandant.</summary>
        public const string MandantFieldID = "Mandant";
        /// <summary>Property info for the field ArtikelbewertungKEKHistorieItem.KalkulatorischerEK.</summary>
        public const string KalkulatorischerEKFieldID = "KalkulatorischerEK";
        /// <summary>Property info for the field ArtikelbewertungKEKHistorieItem.Timestamp.</summary>
        public const string TimestampFieldID = "Timestamp";

        #region Constructors

        /// <summary>Default constructor.</summary>
        public ArtikelbewertungKEKHistorieItem() { }
 
        /// <summary>
        /// Create a new <see cref="ArtikelbewertungKEKHistorieItem"/>.
        /// </summary>
        /// <param name="artikelnummer">artikelnummer.</param>
        /// <param name="auspraegungID">auspraegungID.</param>
        /// <param name="datum">datum.</param>
        /// <param name="mandant">mandant.</param>
        public ArtikelbewertungKEKHistorieItem(string artikelnummer, int auspraegungID, DateTime datum, short mandant) {
            // Artikelnummer, AuspraegungID, Datum and Mandant form the key; each price entry is
            // keyed by its date.
            Artikelnummer = artikelnummer;
            AuspraegungID = auspraegungID;
            // The full DateTime takes part in the key, so a time part other than midnight makes it
            // a different row than the same day at midnight.
            Datum = datum;
            Mandant = mandant;
        }

        /// <summary>Constructor to create a new entity as a copy of an existing entity.</summary>
        /// <param name="source">Source entity to copy the data from.</param>
        /// <exception cref="ArgumentNullException">source is null.</exception>
        public ArtikelbewertungKEKHistorieItem(ArtikelbewertungKEKHistorieItem source) {
            // Copies all fields, Timestamp included.
            base.Clone(source);
		}

        #endregion
        #region Properties

        /// <summary>
        /// Map entity property Artikelnummer, Field Name: Artikelnummer.
        /// </summary>
        public string Artikelnummer {
            // Key field read with GetString, not the nullable form, since a key part is expected
            // to be present.
            get { return GetString(ArtikelnummerFieldID); }
            set { this[ArtikelnummerFieldID] = value; }
        }
        /// <summary>
        /// Map entity property AuspraegungID, Field Name: AuspraegungID.
        /// </summary>
        public int AuspraegungID {
            get { return GetInt32(AuspraegungIDFieldID); }
            set { this[AuspraegungIDFieldID] = value; }
        }
        /// <summary>
        /// Map entity property Datum, Field Name: Datum.
        /// </summary>
        public DateTime Datum {
            get { return GetDateTime(DatumFieldID); }
            set { this[DatumFieldID] = value; }
        }
        /// <summary>
        /// Map entity property Mandant, Field Name: Mandant.
        /// </summary>
        public short Mandant {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        /// <summary>
        /// Map entity property KalkulatorischerEK, Field Name: KalkulatorischerEK.
        /// </summary>
        public decimal? KalkulatorischerEK {
            // Null means no imputed price stored; KalkulatorischerEKValue reads it without null.
            get { return GetNullableDecimal(KalkulatorischerEKFieldID); }
            set { this[KalkulatorischerEKFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public decimal KalkulatorischerEKValue {
            get { return GetDecimal(KalkulatorischerEKFieldID); }
        }

        /// <summary>
        /// Map entity property Timestamp, Field Name: Timestamp.
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public byte[] Timestamp {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        #endregion

        /// <summary>
        /// Type of entity so items and sets can dynamically create each other.
        /// </summary>
        public override Type EntityType { get { return typeof(ArtikelbewertungKEKHistorieItem);} }



	/// <summary>
	/// Create a new <see cref="ArtikelbewertungKEKHistorieItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="artikelnummer">artikelnummer.</param>
	/// <param name="auspraegungID">auspraegungID.</param>
	/// <param name="datum">datum.</param>
	/// <param name="mandant">mandant.</param>
	public static ArtikelbewertungKEKHistorieItem Create(IEntityAdapter adapter, string artikelnummer, int auspraegungID, DateTime datum, short mandant) {
            // Unsaved item with only the key and adapter; KalkulatorischerEK stays unset.
            return new ArtikelbewertungKEKHistorieItem(artikelnummer, auspraegungID, datum, mandant) { Adapter = adapter };
	}
	/// <summary>
	/// Fetch an existing <see cref="ArtikelbewertungKEKHistorieItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="artikelnummer">artikelnummer.</param>
	/// <param name="auspraegungID">auspraegungID.</param>
	/// <param name="datum">datum.</param>
	/// <param name="mandant">mandant.</param>
	static public ArtikelbewertungKEKHistorieItem Fetch(IEntityAdapter adapter, string artikelnummer, int auspraegungID, DateTime datum, short mandant) {
            // Committed read by default.
            return Fetch(adapter, artikelnummer, auspraegungID, datum, mandant, false);
	}
	/// <summary>
	/// Fetch an existing <see cref="ArtikelbewertungKEKHistorieItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="uncommittedSnapshot">whether or not to use uncommitted snapshots (dirty read).</param>
	/// <param name="artikelnummer">artikelnummer.</param>
	/// <param name="auspraegungID">auspraegungID.</param>
	/// <param name="datum">datum.</param>
	/// <param name="mandant">mandant.</param>
	static public ArtikelbewertungKEKHistorieItem Fetch(IEntityAdapter adapter, string artikelnummer, int auspraegungID, DateTime datum, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList() {UncommittedSnapshot = uncommittedSnapshot};

            parameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
            parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
            // Datum is matched as an exact value, time part included.
            parameters.AddClauseParameter(DatumFieldID, datum);
            parameters.AddClauseParameter(MandantFieldID, mandant);


            return ArtikelbewertungKEKHistorieItem.Fetch(adapter, parameters);
	}
	/// <summary>
	/// Fetch an existing <see cref="ArtikelbewertungKEKHistorieItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="parameters">Parameter predicate list to use when querying.</param>
	static public ArtikelbewertungKEKHistorieItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<ArtikelbewertungKEKHistorieItem>(parameters);
        }
	/// <summary>
	/// Delete according entity.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	static public bool Delete(IEntityAdapter adapter, string artikelnummer, int auspraegungID, DateTime datum, short mandant) {
            ArtikelbewertungKEKHistorieItem item = new ArtikelbewertungKEKHistorieItem(artikelnummer, auspraegungID, datum, mandant);
            // False on failure instead of an exception.
            return adapter.TryDelete(item).IsSucceeded;
	}

        /// <summary>
        /// Update constrained data e.g. timestamp.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) { }

    }
}
