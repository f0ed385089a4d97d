/*
 * Holds one archived surcharge record as a field store in the EntityItem base, keyed by the string
 * constants below: each property reads through a typed getter such as GetInt32 or
 * GetNullableDecimal and writes through the indexer. Seven values (AenderungsNr, BelID,
 * ZuschlagID, VorPosID, Steuerperiode, Erfassungstyp, Mandant) are taken in that same order by the
 * key constructor, Create, Fetch and Delete. The key Fetch overloads chain down: the short one
 * adds uncommittedSnapshot = false, the next turns each key into a WHERE-clause parameter, and the
 * last hands the list to the adapter. Delete builds a key-only item and reports whether the
 * adapter's TryDelete succeeded. Boolean columns are stored as short values, -1 for true and 0 for
 * false.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using System.Xml.Serialization;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main {
	/// <summary>
	/// Represents a single archived surcharge record of a project document position.
	/// </summary>
	[Serializable()]
	public class ArchivPJZuschlaegeItem : EntityItem {
		// Field name declarations
		public const string AenderungsNrFieldID = "AenderungsNr";
		public const string BelIDFieldID = "BelID";
		public const string ZuschlagIDFieldID = "ZuschlagID";
		public const string VorPosIDFieldID = "VorPosID";
		public const string SteuerperiodeFieldID = "Steuerperiode";
		public const string ErfassungstypFieldID = "Erfassungstyp";
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// From here on the constants name the non-key columns; each string serves both as the
		/// field-store key for its properties and, for the key fields, as the clause name passed to
		/// queries.
		/// </summary>
		public const string ZuschlagFieldID = "Zuschlag";
		public const string ZuschlagInternFieldID = "ZuschlagIntern";
		public const string AbWertFieldID = "AbWert";
		public const string SortierungFieldID = "Sortierung";
		public const string ErloescodeFieldID = "Erloescode";
		public const string SachkontoFieldID = "Sachkonto";
		public const string SteuerklasseFieldID = "Steuerklasse";
		public const string SteuercodeFieldID = "Steuercode";
		public const string SteuerbetragFieldID = "Steuerbetrag";
		public const string IstErledigtFieldID = "IstErledigt";
		public const string GGBerechnetFieldID = "GGBerechnet";
		public const string GGErfuelltProjektFieldID = "GGErfuelltProjekt";
		public const string SCKennzeichenFieldID = "SCKennzeichen";
		public const string ReverseChargeFieldID = "ReverseCharge";
		public const string BesteuerungsartFieldID = "Besteuerungsart";
		public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";
		public const string TimestampFieldID = "Timestamp";
		// end field name declarations

		#region Constructors

		public ArchivPJZuschlaegeItem() {
		}

		/// <summary>
		/// Creates a new <see cref="ArchivPJZuschlaegeItem"/>.
		/// </summary>
		public ArchivPJZuschlaegeItem(int aenderungsNr, int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant) {
			// Only the seven key fields are assigned, each through its property setter and so
			// through the indexer; every other field is left as the base class holds an unset
			// field.
			this.AenderungsNr = aenderungsNr;
			this.BelID = belID;
			this.ZuschlagID = zuschlagID;
			this.VorPosID = vorPosID;
			this.Steuerperiode = steuerperiode;
			this.Erfassungstyp = erfassungstyp;
			this.Mandant = mandant;
		}

		public ArchivPJZuschlaegeItem(ArchivPJZuschlaegeItem source) {
			// No field is set here; all state comes from the base Clone with the given source.
			this.Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// Getter and setter are linked only by the shared field ID constant, so both must use the
		/// same one, as every property below does.
		/// </summary>
		public int AenderungsNr {
			get { return this.GetInt32(AenderungsNrFieldID); }
			set { this[AenderungsNrFieldID] = value; }
		}

		public int BelID {
			get { return this.GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}

		public int ZuschlagID {
			get { return this.GetInt32(ZuschlagIDFieldID); }
			set { this[ZuschlagIDFieldID] = value; }
		}

		public int VorPosID {
			get { return this.GetInt32(VorPosIDFieldID); }
			set { this[VorPosIDFieldID] = value; }
		}

		public int Steuerperiode {
			get { return this.GetInt32(SteuerperiodeFieldID); }
			set { this[SteuerperiodeFieldID] = value; }
		}

		public int Erfassungstyp {
			get { return this.GetInt32(ErfassungstypFieldID); }
			set { this[ErfassungstypFieldID] = value; }
		}

		/// <summary>
		/// Mandant is the only key stored as short, and it is the sole filter used by the set-level
		/// Fetch.
		/// </summary>
		public short Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Nullable columns come in pairs: this property reads and writes, while the matching Value
		/// property below is read-only, hidden from designers and data binding, and reads the same
		/// field through the non-nullable getter.
		/// </summary>
		public decimal? Zuschlag {
			get { return this.GetNullableDecimal(ZuschlagFieldID); }
			set { this[ZuschlagFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal ZuschlagValue {
			get { return this.GetDecimal(ZuschlagFieldID); }
		}

		public decimal? ZuschlagIntern {
			get { return this.GetNullableDecimal(ZuschlagInternFieldID); }
			set { this[ZuschlagInternFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal ZuschlagInternValue {
			get { return this.GetDecimal(ZuschlagInternFieldID); }
		}

		public decimal? AbWert {
			get { return this.GetNullableDecimal(AbWertFieldID); }
			set { this[AbWertFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal AbWertValue {
			get { return this.GetDecimal(AbWertFieldID); }
		}

		public short? Sortierung {
			get { return this.GetNullableInt16(SortierungFieldID); }
			set { this[SortierungFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public short SortierungValue {
			get { return this.GetInt16(SortierungFieldID); }
		}

		public short? Erloescode {
			get { return this.GetNullableInt16(ErloescodeFieldID); }
			set { this[ErloescodeFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public short ErloescodeValue {
			get { return this.GetInt16(ErloescodeFieldID); }
		}

		/// <summary>
		/// For this string column the pair differs only in the getter, GetNullableString here and
		/// GetString in SachkontoValue; what each returns for a missing value is decided by the
		/// base class.
		/// </summary>
		public string Sachkonto {
			get { return this.GetNullableString(SachkontoFieldID); }
			set { this[SachkontoFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public string SachkontoValue {
			get { return this.GetString(SachkontoFieldID); }
		}

		public short? Steuerklasse {
			get { return this.GetNullableInt16(SteuerklasseFieldID); }
			set { this[SteuerklasseFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public short SteuerklasseValue {
			get { return this.GetInt16(SteuerklasseFieldID); }
		}

		public short? Steuercode {
			get { return this.GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public short SteuercodeValue {
			get { return this.GetInt16(SteuercodeFieldID); }
		}

		public decimal? Steuerbetrag {
			get { return this.GetNullableDecimal(SteuerbetragFieldID); }
			set { this[SteuerbetragFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal SteuerbetragValue {
			get { return this.GetDecimal(SteuerbetragFieldID); }
		}

		/// <summary>
		/// Stored as a short: setting true writes -1 and false writes 0. Reading uses
		/// Convert.ToBoolean, so any non-zero value is true; for example, a stored 1 or -1 reads as
		/// true and 0 reads as false.
		/// </summary>
		public bool IstErledigt {
			get { return Convert.ToBoolean(this.GetInt16(IstErledigtFieldID)); }
			set {
				if (value) {
					this[IstErledigtFieldID] = (short)-1;
				} else {
					this[IstErledigtFieldID] = (short)0;
				}
			}
		}

		public decimal? GGBerechnet {
			get { return this.GetNullableDecimal(GGBerechnetFieldID); }
			set { this[GGBerechnetFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal GGBerechnetValue {
			get { return this.GetDecimal(GGBerechnetFieldID); }
		}

		/// <summary>
		/// Same -1/0 short encoding as IstErledigt.
		/// </summary>
		public bool GGErfuelltProjekt {
			get { return Convert.ToBoolean(this.GetInt16(GGErfuelltProjektFieldID)); }
			set {
				if (value) {
					this[GGErfuelltProjektFieldID] = (short)-1;
				} else {
					this[GGErfuelltProjektFieldID] = (short)0;
				}
			}
		}

		public short? SCKennzeichen {
			get { return this.GetNullableInt16(SCKennzeichenFieldID); }
			set { this[SCKennzeichenFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public short SCKennzeichenValue {
			get { return this.GetInt16(SCKennzeichenFieldID); }
		}

		/// <summary>
		/// Same -1/0 short encoding as IstErledigt.
		/// </summary>
		public bool ReverseCharge {
			get { return Convert.ToBoolean(this.GetInt16(ReverseChargeFieldID)); }
			set {
				if (value) {
					this[ReverseChargeFieldID] = (short)-1;
				} else {
					this[ReverseChargeFieldID] = (short)0;
				}
			}
		}

		public short? Besteuerungsart {
			get { return this.GetNullableInt16(BesteuerungsartFieldID); }
			set { this[BesteuerungsartFieldID] = value; }
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public short BesteuerungsartValue {
			get { return this.GetInt16(BesteuerungsartFieldID); }
		}

		/// <summary>
		/// Same -1/0 short encoding as IstErledigt.
		/// </summary>
		public bool IstSkontierfaehig {
			get { return Convert.ToBoolean(this.GetInt16(IstSkontierfaehigFieldID)); }
			set {
				if (value) {
					this[IstSkontierfaehigFieldID] = (short)-1;
				} else {
					this[IstSkontierfaehigFieldID] = (short)0;
				}
			}
		}

		[Browsable(false)]
		[HiddenForDataBinding()]
		public byte[] Timestamp {
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Reports the concrete item type, the same type the set's EntityType returns.
		/// </summary>
		public override Type EntityType {
			get { return typeof(ArchivPJZuschlaegeItem); }
		}
		#endregion

		#region Static Methods

		/// <summary>
		/// Creates a new <see cref="ArchivPJZuschlaegeItem"/> and assigns the adapter.
		/// </summary>
		public static ArchivPJZuschlaegeItem Create(IEntityAdapter adapter, int aenderungsNr, int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant) {
			// Only constructs the item and attaches the adapter through an object initializer; the
			// adapter itself is not called here.
			return new ArchivPJZuschlaegeItem(aenderungsNr, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant) { Adapter = adapter };
		}

		public static ArchivPJZuschlaegeItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant) {
			// Defaults uncommittedSnapshot to false.
			return ArchivPJZuschlaegeItem.Fetch(adapter, aenderungsNr, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant, false);
		}

		public static ArchivPJZuschlaegeItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant, bool uncommittedSnapshot) {
			// setup and fill the parameters for the sql WHERE clause
			QueryParameterList parameters = new QueryParameterList();

			// The snapshot flag is set on the list before the clauses. Each key is then added as
			// its own clause parameter under its field constant, so the query matches rows equal
			// on all seven values.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(BelIDFieldID, belID);
			parameters.AddClauseParameter(ZuschlagIDFieldID, zuschlagID);
			parameters.AddClauseParameter(VorPosIDFieldID, vorPosID);
			parameters.AddClauseParameter(SteuerperiodeFieldID, steuerperiode);
			parameters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return ArchivPJZuschlaegeItem.Fetch(adapter, parameters);
		}

		public static ArchivPJZuschlaegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// What comes back when no row matches is decided by the adapter's generic Fetch.
			return adapter.Fetch<ArchivPJZuschlaegeItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant) {
			// The item here carries only the key fields and no adapter. Only IsSucceeded of the
			// TryDelete result is returned, so any further detail of a failure is dropped.
			ArchivPJZuschlaegeItem item = new ArchivPJZuschlaegeItem(aenderungsNr, belID, zuschlagID, vorPosID, steuerperiode, erfassungstyp, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region Methods

		/// <summary>
		/// Empty override: this entity updates no constrained data for child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

		#endregion


	}
}
