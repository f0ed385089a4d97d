using System;
using System.Data.SqlClient;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// This class represents the Table A_VKZuschlaege
    /// </summary>
    [Serializable]
    public class ArchivVKZuschlaegeItem : EntityItem {

        /// <summary>Property info for the field ArchivVKZuschlaegeItem.AenderungsNr.</summary>
        public const string AenderungsNrFieldID = "AenderungsNr";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.BelID.</summary>
        public const string BelIDFieldID = "BelID";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.ZuschlagID.</summary>
        public const string ZuschlagIDFieldID = "ZuschlagID";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.VorPosID.</summary>
        public const string VorPosIDFieldID = "VorPosID";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.Mandant.</summary>
        public const string MandantFieldID = "Mandant";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.Zuschlag.</summary>
        public const string ZuschlagFieldID = "Zuschlag";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.ZuschlagIntern.</summary>
        public const string ZuschlagInternFieldID = "ZuschlagIntern";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.AbWert.</summary>
        public const string AbWertFieldID = "AbWert";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.Sortierung.</summary>
        public const string SortierungFieldID = "Sortierung";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.Erloescode.</summary>
        public const string ErloescodeFieldID = "Erloescode";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.Sachkonto.</summary>
        public const string SachkontoFieldID = "Sachkonto";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.Steuerklasse.</summary>
        public const string SteuerklasseFieldID = "Steuerklasse";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.Steuercode.</summary>
        public const string SteuercodeFieldID = "Steuercode";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.Steuerperiode.</summary>
        public const string SteuerperiodeFieldID = "Steuerperiode";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.Steuerbetrag.</summary>
        public const string SteuerbetragFieldID = "Steuerbetrag";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.IstErledigt.</summary>
        public const string IstErledigtFieldID = "IstErledigt";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.SCKennzeichen.</summary>
        public const string SCKennzeichenFieldID = "SCKennzeichen";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.ReverseCharge.</summary>
        public const string ReverseChargeFieldID = "ReverseCharge";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.Besteuerungsart.</summary>
        public const string BesteuerungsartFieldID = "Besteuerungsart";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.IstSkontierfaehig.</summary>
        public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";
        /// <summary>Property info for the field ArchivVKZuschlaegeItem.Timestamp.</summary>
        public const string TimestampFieldID = "Timestamp";

        #region Constructors

        /// <summary>Default constructor.</summary>
        public ArchivVKZuschlaegeItem() { }
 
        /// <summary>
        /// Create a new <see cref="ArchivVKZuschlaegeItem"/>.
        /// </summary>
        /// <param name="aenderungsNr">aenderungsNr.</param>
        /// <param name="belID">belID.</param>
        /// <param name="zuschlagID">zuschlagID.</param>
        /// <param name="vorPosID">vorPosID.</param>
        /// <param name="mandant">mandant.</param>
        public ArchivVKZuschlaegeItem(int aenderungsNr, int belID, int zuschlagID, int vorPosID, short mandant) {
            // These five values form the key used by Fetch, Delete and FindItem; all five must
            // match for a lookup to hit.
            AenderungsNr = aenderungsNr;
            BelID = belID;
            ZuschlagID = zuschlagID;
            VorPosID = vorPosID;
            Mandant = mandant;
        }

        /// <summary>Constructor to create a new entity as a copy of an existing entity.</summary>
        /// <param name="source">Source entity to copy the data from.</param>
        /// <exception cref="ArgumentNullException">source is null.</exception>
        public ArchivVKZuschlaegeItem(ArchivVKZuschlaegeItem source) {
            // Copies all fields, the Timestamp included, from source.
            base.Clone(source);
		}

        #endregion
        #region Properties

        /// <summary>
        /// Map entity property AenderungsNr, Field Name: AenderungsNr.
        /// </summary>
        public int AenderungsNr {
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
        /// Map entity property ZuschlagID, Field Name: ZuschlagID.
        /// </summary>
        public int ZuschlagID {
            // ZuschlagID and VorPosID are both key parts, so the same surcharge may appear once
            // for each VorPosID.
            get { return GetInt32(ZuschlagIDFieldID); }
            set { this[ZuschlagIDFieldID] = value; }
        }
        /// <summary>
        /// Map entity property VorPosID, Field Name: VorPosID.
        /// </summary>
        public int VorPosID {
            get { return GetInt32(VorPosIDFieldID); }
            set { this[VorPosIDFieldID] = value; }
        }
        /// <summary>
        /// Map entity property Mandant, Field Name: Mandant.
        /// </summary>
        public short Mandant {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        /// <summary>
        /// Map entity property Zuschlag, Field Name: Zuschlag.
        /// </summary>
        public decimal? Zuschlag {
            // Null means no surcharge value stored; ZuschlagValue reads the same field without
            // null.
            get { return GetNullableDecimal(ZuschlagFieldID); }
            set { this[ZuschlagFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public decimal ZuschlagValue {
            get { return GetDecimal(ZuschlagFieldID); }
        }
        /// <summary>
        /// Map entity property ZuschlagIntern, Field Name: ZuschlagIntern.
        /// </summary>
        public decimal? ZuschlagIntern {
            get { return GetNullableDecimal(ZuschlagInternFieldID); }
            set { this[ZuschlagInternFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public decimal ZuschlagInternValue {
            get { return GetDecimal(ZuschlagInternFieldID); }
        }
        /// <summary>
        /// Map entity property AbWert, Field Name: AbWert.
        /// </summary>
        public decimal? AbWert {
            get { return GetNullableDecimal(AbWertFieldID); }
            set { this[AbWertFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public decimal AbWertValue {
            get { return GetDecimal(AbWertFieldID); }
        }
        /// <summary>
        /// Map entity property Sortierung, Field Name: Sortierung.
        /// </summary>
        public short? Sortierung {
            get { return GetNullableInt16(SortierungFieldID); }
            set { this[SortierungFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public short SortierungValue {
            get { return GetInt16(SortierungFieldID); }
        }
        /// <summary>
        /// Map entity property Erloescode, Field Name: Erloescode.
        /// </summary>
        public short? Erloescode {
            get { return GetNullableInt16(ErloescodeFieldID); }
            set { this[ErloescodeFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public short ErloescodeValue {
            get { return GetInt16(ErloescodeFieldID); }
        }
        /// <summary>
        /// Map entity property Sachkonto, Field Name: Sachkonto.
        /// </summary>
        public string Sachkonto {
            get { return GetNullableString(SachkontoFieldID); }
            set { this[SachkontoFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public string SachkontoValue {
            get { return GetString(SachkontoFieldID); }
        }
        /// <summary>
        /// Map entity property Steuerklasse, Field Name: Steuerklasse.
        /// </summary>
        public short? Steuerklasse {
            get { return GetNullableInt16(SteuerklasseFieldID); }
            set { this[SteuerklasseFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public short SteuerklasseValue {
            get { return GetInt16(SteuerklasseFieldID); }
        }
        /// <summary>
        /// Map entity property Steuercode, Field Name: Steuercode.
        /// </summary>
        public short? Steuercode {
            get { return GetNullableInt16(SteuercodeFieldID); }
            set { this[SteuercodeFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public short SteuercodeValue {
            get { return GetInt16(SteuercodeFieldID); }
        }
        /// <summary>
        /// Map entity property Steuerperiode, Field Name: Steuerperiode.
        /// </summary>
        public int? Steuerperiode {
            // Steuerperiode is an int here while the other tax fields are short.
            get { return GetNullableInt32(SteuerperiodeFieldID); }
            set { this[SteuerperiodeFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public int SteuerperiodeValue {
            get { return GetInt32(SteuerperiodeFieldID); }
        }
        /// <summary>
        /// Map entity property Steuerbetrag, Field Name: Steuerbetrag.
        /// </summary>
        public decimal? Steuerbetrag {
            get { return GetNullableDecimal(SteuerbetragFieldID); }
            set { this[SteuerbetragFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public decimal SteuerbetragValue {
            get { return GetDecimal(SteuerbetragFieldID); }
        }
        /// <summary>
        /// Map entity property IstErledigt, Field Name: IstErledigt.
        /// </summary>
        public bool IstErledigt {
            // Any nonzero stored value reads as true.
            get { return Convert.ToBoolean(GetInt16(IstErledigtFieldID)); }
            set {
                // True is written as -1, false as 0; the same rule holds for ReverseCharge and
                // IstSkontierfaehig.
                if (value) {
                    this[IstErledigtFieldID] = (short)-1;
                    return;
                }
                this[IstErledigtFieldID] = (short)0;
            }
        }
        /// <summary>
        /// Map entity property SCKennzeichen, Field Name: SCKennzeichen.
        /// </summary>
        public short? SCKennzeichen {
            get { return GetNullableInt16(SCKennzeichenFieldID); }
            set { this[SCKennzeichenFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public short SCKennzeichenValue {
            get { return GetInt16(SCKennzeichenFieldID); }
        }
        /// <summary>
        /// Map entity property ReverseCharge, Field Name: ReverseCharge.
        /// </summary>
        public bool ReverseCharge {
            get { return Convert.ToBoolean(GetInt16(ReverseChargeFieldID)); }
            set {
                // True is stored as -1, not 1.
                if (value) {
                    this[ReverseChargeFieldID] = (short)-1;
                    return;
                }
                this[ReverseChargeFieldID] = (short)0;
            }
        }
        /// <summary>
        /// Map entity property Besteuerungsart, Field Name: Besteuerungsart.
        /// </summary>
        public short? Besteuerungsart {
            get { return GetNullableInt16(BesteuerungsartFieldID); }
            set { this[BesteuerungsartFieldID] = value; }
        }

        /// <summary>
        /// Hidden value for handling NULL
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public short BesteuerungsartValue {
            get { return GetInt16(BesteuerungsartFieldID); }
        }
        /// <summary>
        /// Map entity property IstSkontierfaehig, Field Name: IstSkontierfaehig.
        /// </summary>
        public bool IstSkontierfaehig {
            get { return Convert.ToBoolean(GetInt16(IstSkontierfaehigFieldID)); }
            set {
                // True is stored as -1, not 1.
                if (value) {
                    this[IstSkontierfaehigFieldID] = (short)-1;
                    return;
                }
                this[IstSkontierfaehigFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Map entity property Timestamp, Field Name: Timestamp.
        /// </summary>
        [HiddenForDataBinding(), Browsable(false)]
        public byte[] Timestamp {
            // Row version maintained by the adapter and hidden from binding.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        #endregion

        /// <summary>
        /// Type of entity so items and sets can dynamically create each other.
        /// </summary>
        public override Type EntityType { get { return typeof(ArchivVKZuschlaegeItem);} }



	/// <summary>
	/// Create a new <see cref="ArchivVKZuschlaegeItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="aenderungsNr">aenderungsNr.</param>
	/// <param name="belID">belID.</param>
	/// <param name="zuschlagID">zuschlagID.</param>
	/// <param name="vorPosID">vorPosID.</param>
	/// <param name="mandant">mandant.</param>
	public static ArchivVKZuschlaegeItem Create(IEntityAdapter adapter, int aenderungsNr, int belID, int zuschlagID, int vorPosID, short mandant) {
            // Builds an unsaved item with only the five key fields and the adapter set.
            return new ArchivVKZuschlaegeItem(aenderungsNr, belID, zuschlagID, vorPosID, mandant) { Adapter = adapter };
	}
	/// <summary>
	/// Fetch an existing <see cref="ArchivVKZuschlaegeItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="aenderungsNr">aenderungsNr.</param>
	/// <param name="belID">belID.</param>
	/// <param name="zuschlagID">zuschlagID.</param>
	/// <param name="vorPosID">vorPosID.</param>
	/// <param name="mandant">mandant.</param>
	static public ArchivVKZuschlaegeItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, int zuschlagID, int vorPosID, short mandant) {
            // Committed read by default.
            return Fetch(adapter, aenderungsNr, belID, zuschlagID, vorPosID, mandant, false);
	}
	/// <summary>
	/// Fetch an existing <see cref="ArchivVKZuschlaegeItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="uncommittedSnapshot">whether or not to use uncommitted snapshots (dirty read).</param>
	/// <param name="aenderungsNr">aenderungsNr.</param>
	/// <param name="belID">belID.</param>
	/// <param name="zuschlagID">zuschlagID.</param>
	/// <param name="vorPosID">vorPosID.</param>
	/// <param name="mandant">mandant.</param>
	static public ArchivVKZuschlaegeItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, int zuschlagID, int vorPosID, short mandant, bool uncommittedSnapshot) {
            // A true UncommittedSnapshot reads data that other transactions have not yet
            // committed.
            QueryParameterList parameters = new QueryParameterList() {UncommittedSnapshot = uncommittedSnapshot};

            // All five key parts go into the query, so the match is unique.
            parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
            parameters.AddClauseParameter(BelIDFieldID, belID);
            parameters.AddClauseParameter(ZuschlagIDFieldID, zuschlagID);
            parameters.AddClauseParameter(VorPosIDFieldID, vorPosID);
            parameters.AddClauseParameter(MandantFieldID, mandant);


            return ArchivVKZuschlaegeItem.Fetch(adapter, parameters);
	}
	/// <summary>
	/// Fetch an existing <see cref="ArchivVKZuschlaegeItem"/>.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	/// <param name="parameters">Parameter predicate list to use when querying.</param>
	static public ArchivVKZuschlaegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<ArchivVKZuschlaegeItem>(parameters);
        }
	/// <summary>
	/// Delete according entity.
	/// </summary>
	/// <param name="adapter">Entity adapter to use when querying.</param>
	static public bool Delete(IEntityAdapter adapter, int aenderungsNr, int belID, int zuschlagID, int vorPosID, short mandant) {
            ArchivVKZuschlaegeItem item = new ArchivVKZuschlaegeItem(aenderungsNr, belID, zuschlagID, vorPosID, mandant);
            // Reports failure as false; nothing is thrown for a failed delete.
            return adapter.TryDelete(item).IsSucceeded;
	}

        /// <summary>
        /// Update constrained data e.g. timestamp.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) { }

    }
}
