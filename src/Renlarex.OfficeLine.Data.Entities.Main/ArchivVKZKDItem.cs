using System;
using System.Data.SqlClient;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// This class represents the Table A_ZKD
    /// </summary>
    [Serializable]
    public class ArchivVKZKDItem : EntityItem {

        /// <summary>Property info for the field ArchivVKZKDItem.AenderungsNr.</summary>
        public const string AenderungsNrFieldID = "AenderungsNr";
        /// <summary>Property info for the field ArchivVKZKDItem.BelID.</summary>
        public const string BelIDFieldID = "BelID";
        /// <summary>Property info for the field ArchivVKZKDItem.Mandant.</summary>
        public const string MandantFieldID = "Mandant";
        /// <summary>Property info for the field ArchivVKZKDItem.ID.</summary>
        public const string IDFieldID = "ID";
        /// <summary>Property info for the field ArchivVKZKDItem.Zahlungskond.</summary>
        public const string ZahlungskondFieldID = "Zahlungskond";
        /// <summary>Property info for the field ArchivVKZKDItem.Inkassoart.</summary>
        public const string InkassoartFieldID = "Inkassoart";
        /// <summary>Property info for the field ArchivVKZKDItem.Nettobedingung.</summary>
        public const string NettobedingungFieldID = "Nettobedingung";
        /// <summary>Property info for the field ArchivVKZKDItem.Skontobedingung1.</summary>
        public const string Skontobedingung1FieldID = "Skontobedingung1";
        /// <summary>Property info for the field ArchivVKZKDItem.Skontobedingung2.</summary>
        public const string Skontobedingung2FieldID = "Skontobedingung2";
        /// <summary>Property info for the field ArchivVKZKDItem.Skontoprozent1.</summary>
        public const string Skontoprozent1FieldID = "Skontoprozent1";
        /// <summary>Property info for the field ArchivVKZKDItem.Skontoprozent2.</summary>
        public const string Skontoprozent2FieldID = "Skontoprozent2";
        /// <summary>Property info for the field ArchivVKZKDItem.IstStandard.</summary>
        public const string IstStandardFieldID = "IstStandard";
        /// <summary>Property info for the field ArchivVKZKDItem.Betrag.</summary>
        public const string BetragFieldID = "Betrag";
        /// <summary>Property info for the field ArchivVKZKDItem.Faelligkeit.</summary>
        public const string FaelligkeitFieldID = "Faelligkeit";
        /// <summary>Property info for the field ArchivVKZKDItem.KKGesellschaft.</summary>
        public const string KKGesellschaftFieldID = "KKGesellschaft";
        /// <summary>Property info for the field ArchivVKZKDItem.KKNummer.</summary>
        public const string KKNummerFieldID = "KKNummer";
        /// <summary>Property info for the field ArchivVKZKDItem.KKGueltigkeit.</summary>
        public const string KKGueltigkeitFieldID = "KKGueltigkeit";
        /// <summary>Property info for the field ArchivVKZKDItem.KKGenehmigung.</summary>
        public const string KKGenehmigungFieldID = "KKGenehmigung";
        /// <summary>Property info for the field ArchivVKZKDItem.KKInhaber.</summary>
        public const string KKInhaberFieldID = "KKInhaber";
        /// <summary>Property info for the field ArchivVKZKDItem.AZV.</summary>
        public const string AZVFieldID = "AZV";
        /// <summary>Property info for the field ArchivVKZKDItem.BetragNichtSkontierfaehig.</summary>
        public const string BetragNichtSkontierfaehigFieldID = "BetragNichtSkontierfaehig";
        /// <summary>Property info for the field ArchivVKZKDItem.Timestamp.</summary>
        public const string TimestampFieldID = "Timestamp";

        #region Constructors

        /// <summary>Default constructor.</summary>
        public ArchivVKZKDItem() { }
 
        /// <summary>
        /// Create a new <see cref="ArchivVKZKDItem"/>.
        /// </summary>
        /// <param name="aenderungsNr">aenderungsNr.</param>
        /// <param name="belID">belID.</param>
        /// <param name="mandant">mandant.</param>
        /// <param name="iD">iD.</param>
        public ArchivVKZKDItem(int aenderungsNr, int belID, short mandant, int iD) {
            // The four values set here form the key that Fetch, Delete and FindItem match on; an
            // item built this way carries no other field until one is set.
            AenderungsNr = aenderungsNr;
            BelID = belID;
            Mandant = mandant;
            ID = iD;
        }

        /// <summary>Constructor to create a new entity as a copy of an existing entity.</summary>
        /// <param name="source">Source entity to copy the data from.</param>
        /// <exception cref="ArgumentNullException">source is null.</exception>
        public ArchivVKZKDItem(ArchivVKZKDItem source) {
            // Copies every field from source, the Timestamp included, so a copy keeps the row
            // version of the item it came from.
            base.Clone(source);
		}

        #endregion
        #region Properties

        /// <summary>
        /// Map entity property AenderungsNr, Field Name: AenderungsNr.
        /// </summary>
        public int AenderungsNr {
            // Part of the four-field key; changing it on a loaded item points the item at a
            // different row.
            get { return GetInt32(AenderungsNrFieldID); }
            set { this[AenderungsNrFieldID] = value; }
        }
        /// <summary>
        /// Map entity property BelID, Field Name: BelID.
        /// </summary>
        public int BelID {
            get { return GetInt32(BelIDFieldID); }
            set { this[BelIDFieldID] = value; }
        }
        /// <summary>
        /// Map entity property Mandant, Field Name: Mandant.
        /// </summary>
        public short Mandant {
            // Every fetch and lookup in this table filters on Mandant, so a wrong value here makes
            // the item invisible to the set for the intended client.
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        /// <summary>
        /// Map entity property ID, Field Name: ID.
        /// </summary>
        public int ID {
            get { return GetInt32(IDFieldID); }
            set { this[IDFieldID] = value; }
        }
        /// <summary>
        /// Map entity property Zahlungskond, Field Name: Zahlungskond.
        /// </summary>
        public string Zahlungskond {
            // Returns null for a database NULL; ZahlungskondValue reads the same field without the
            // null wrapper for bindings that cannot take null.
            get { return GetNullableString(ZahlungskondFieldID); }
            set { this[ZahlungskondFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public string ZahlungskondValue {
            // Unlike Zahlungskond, this goes through GetString and has no setter, so writes must
            // go through the nullable property.
            get { return GetString(ZahlungskondFieldID); }
        }
        /// <summary>
        /// Map entity property Inkassoart, Field Name: Inkassoart.
        /// </summary>
        public string Inkassoart {
            get { return GetNullableString(InkassoartFieldID); }
            set { this[InkassoartFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public string InkassoartValue {
            get { return GetString(InkassoartFieldID); }
        }
        /// <summary>
        /// Map entity property Nettobedingung, Field Name: Nettobedingung.
        /// </summary>
        public string Nettobedingung {
            get { return GetNullableString(NettobedingungFieldID); }
            set { this[NettobedingungFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public string NettobedingungValue {
            get { return GetString(NettobedingungFieldID); }
        }
        /// <summary>
        /// Map entity property Skontobedingung1, Field Name: Skontobedingung1.
        /// </summary>
        public string Skontobedingung1 {
            get { return GetNullableString(Skontobedingung1FieldID); }
            set { this[Skontobedingung1FieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public string Skontobedingung1Value {
            get { return GetString(Skontobedingung1FieldID); }
        }
        /// <summary>
        /// Map entity property Skontobedingung2, Field Name: Skontobedingung2.
        /// </summary>
        public string Skontobedingung2 {
            get { return GetNullableString(Skontobedingung2FieldID); }
            set { this[Skontobedingung2FieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public string Skontobedingung2Value {
            get { return GetString(Skontobedingung2FieldID); }
        }
        /// <summary>
        /// Map entity property Skontoprozent1, Field Name: Skontoprozent1.
        /// </summary>
        public decimal? Skontoprozent1 {
            // Null means no value stored; Skontoprozent1Value is the non-nullable reading of the
            // same field.
            get { return GetNullableDecimal(Skontoprozent1FieldID); }
            set { this[Skontoprozent1FieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public decimal Skontoprozent1Value {
            get { return GetDecimal(Skontoprozent1FieldID); }
        }
        /// <summary>
        /// Map entity property Skontoprozent2, Field Name: Skontoprozent2.
        /// </summary>
        public decimal? Skontoprozent2 {
            get { return GetNullableDecimal(Skontoprozent2FieldID); }
            set { this[Skontoprozent2FieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public decimal Skontoprozent2Value {
            get { return GetDecimal(Skontoprozent2FieldID); }
        }
        /// <summary>
        /// Map entity property IstStandard, Field Name: IstStandard.
        /// </summary>
        public bool IstStandard {
            // Any nonzero stored value reads as true, so both -1 and 1 in the column give true.
            get { return Convert.ToBoolean(GetInt16(IstStandardFieldID)); }
            set {
                // True is stored as -1 and false as 0 in a short column; code that compares the
                // raw field with 1 will not match values written here.
                if (value) {
                    this[IstStandardFieldID] = (short)-1;
                    return;
                }
                this[IstStandardFieldID] = (short)0;
            }
        }
        /// <summary>
        /// Map entity property Betrag, Field Name: Betrag.
        /// </summary>
        public decimal? Betrag {
            get { return GetNullableDecimal(BetragFieldID); }
            set { this[BetragFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public decimal BetragValue {
            get { return GetDecimal(BetragFieldID); }
        }
        /// <summary>
        /// Map entity property Faelligkeit, Field Name: Faelligkeit.
        /// </summary>
        public DateTime? Faelligkeit {
            // Null stands for a missing date; FaelligkeitValue gives the non-nullable form of the
            // same field.
            get { return GetNullableDateTime(FaelligkeitFieldID); }
            set { this[FaelligkeitFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public DateTime FaelligkeitValue {
            get { return GetDateTime(FaelligkeitFieldID); }
        }
        /// <summary>
        /// Map entity property KKGesellschaft, Field Name: KKGesellschaft.
        /// </summary>
        public string KKGesellschaft {
            get { return GetNullableString(KKGesellschaftFieldID); }
            set { this[KKGesellschaftFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public string KKGesellschaftValue {
            get { return GetString(KKGesellschaftFieldID); }
        }
        /// <summary>
        /// Map entity property KKNummer, Field Name: KKNummer.
        /// </summary>
        public string KKNummer {
            get { return GetNullableString(KKNummerFieldID); }
            set { this[KKNummerFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public string KKNummerValue {
            get { return GetString(KKNummerFieldID); }
        }
        /// <summary>
        /// Map entity property KKGueltigkeit, Field Name: KKGueltigkeit.
        /// </summary>
        public short? KKGueltigkeit {
            // KKGueltigkeit is a short, not a date, so any validity value must fit in -32768 to
            // 32767.
            get { return GetNullableInt16(KKGueltigkeitFieldID); }
            set { this[KKGueltigkeitFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public short KKGueltigkeitValue {
            get { return GetInt16(KKGueltigkeitFieldID); }
        }
        /// <summary>
        /// Map entity property KKGenehmigung, Field Name: KKGenehmigung.
        /// </summary>
        public string KKGenehmigung {
            get { return GetNullableString(KKGenehmigungFieldID); }
            set { this[KKGenehmigungFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public string KKGenehmigungValue {
            get { return GetString(KKGenehmigungFieldID); }
        }
        /// <summary>
        /// Map entity property KKInhaber, Field Name: KKInhaber.
        /// </summary>
        public string KKInhaber {
            get { return GetNullableString(KKInhaberFieldID); }
            set { this[KKInhaberFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public string KKInhaberValue {
            get { return GetString(KKInhaberFieldID); }
        }
        /// <summary>
        /// Map entity property AZV, Field Name: AZV.
        /// </summary>
        public string AZV {
            get { return GetNullableString(AZVFieldID); }
            set { this[AZVFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public string AZVValue {
            get { return GetString(AZVFieldID); }
        }
        /// <summary>
        /// Map entity property BetragNichtSkontierfaehig, Field Name: BetragNichtSkontierfaehig.
        /// </summary>
        public decimal? BetragNichtSkontierfaehig {
            get { return GetNullableDecimal(BetragNichtSkontierfaehigFieldID); }
            set { this[BetragNichtSkontierfaehigFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public decimal BetragNichtSkontierfaehigValue {
            get { return GetDecimal(BetragNichtSkontierfaehigFieldID); }
        }

        /// <summary>
        /// Map entity property Timestamp, Field Name: Timestamp.
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public byte[] Timestamp {
            // Row version used by the adapter; it is hidden from binding and should not be edited
            // by hand.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        #endregion

        /// <summary>
        /// Type of entity so items and sets can dynamically create each other.
        /// </summary>
        public override Type EntityType { get { return typeof(ArchivVKZKDItem);} }



	/// <summary>
	/// Create a new <see cref="ArchivVKZKDItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="aenderungsNr">aenderungsNr.</param>
	/// <param name="belID">belID.</param>
	/// <param name="mandant">mandant.</param>
	/// <param name="iD">iD.</param>
	public static ArchivVKZKDItem Create(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant, int iD) {
            // Sets only the key and the adapter; nothing is read from the database, so the item is
            // new until saved.
            return new ArchivVKZKDItem(aenderungsNr, belID, mandant, iD) { Adapter = adapter };
	}
	/// <summary>
	/// Fetch an existing <see cref="ArchivVKZKDItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="aenderungsNr">aenderungsNr.</param>
	/// <param name="belID">belID.</param>
	/// <param name="mandant">mandant.</param>
	/// <param name="iD">iD.</param>
	static public ArchivVKZKDItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant, int iD) {
            // Defaults to a normal committed read; pass true to the overload below for a dirty
            // read.
            return Fetch(adapter, aenderungsNr, belID, mandant, iD, false);
	}
	/// <summary>
	/// Fetch an existing <see cref="ArchivVKZKDItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="uncommittedSnapshot">whether or not to use uncommitted snapshots (dirty read).</param>
	/// <param name="aenderungsNr">aenderungsNr.</param>
	/// <param name="belID">belID.</param>
	/// <param name="mandant">mandant.</param>
	/// <param name="iD">iD.</param>
	static public ArchivVKZKDItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant, int iD, bool uncommittedSnapshot) {
            // UncommittedSnapshot set to true may return rows from transactions that later roll
            // back.
            QueryParameterList parameters = new QueryParameterList() {UncommittedSnapshot = uncommittedSnapshot};

            // All four key parts are added as clauses, so the query matches at most the one row
            // with this exact key.
            parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
            parameters.AddClauseParameter(BelIDFieldID, belID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(IDFieldID, iD);


            return ArchivVKZKDItem.Fetch(adapter, parameters);
	}
	/// <summary>
	/// Fetch an existing <see cref="ArchivVKZKDItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="parameters">Parameter predicate list to use when querying.</param>
	static public ArchivVKZKDItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // Whether no match gives null or an exception is decided by the adapter.
            return adapter.Fetch<ArchivVKZKDItem>(parameters);
        }
	/// <summary>
	/// Delete according entity.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	static public bool Delete(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant, int iD) {
            // A new item holding only the key is enough for the delete; other fields stay unset.
            ArchivVKZKDItem item = new ArchivVKZKDItem(aenderungsNr, belID, mandant, iD);
            // Reports failure as false instead of throwing, so callers must check the result.
            return adapter.TryDelete(item).IsSucceeded;
	}

        /// <summary>
        /// Update constrained data e.g. timestamp.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) { }

    }
}
