/*
 * Defines an entity item keyed by ConnId and ID, plus a set of such items, with every column held
 * in the base item's field store under a string field ID. Apart from the integer key, PosId,
 * AuspraegungId, the short Nachkommastellen and the byte-array Timestamp, every column is a
 * string, including quantities, times and prices. Any numeric work on those columns therefore
 * needs parsing outside this type. Each property pairs a nullable getter and setter with a
 * read-only, hidden Value getter over the same field. Static Create, Fetch and Delete build
 * key-only items or query parameters and delegate to an IEntityAdapter; the set's parameterless
 * Fetch adds no filter clause at all.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main {
	using System;
	using System.ComponentModel;
	using System.Xml.Serialization;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents the entity object 'TempPpsKalkPrintDetails'.
	/// </summary>
	[Serializable()]
	public class TempPpsKalkPrintDetailsItem : EntityItem {

		/// <summary>
		/// The key field is spelled "ConnId" here, not "ConnID" as in
		/// TempPpsHalbfertigeErzeugnisse. These strings serve both as indexer keys and as query
		/// clause names, so the exact casing must be kept.
		/// </summary>
		public const string ConnIdFieldID = "ConnId";
		public const string IDFieldID = "ID";
		public const string PosIdFieldID = "PosId";
		public const string RessourcenummerFieldID = "Ressourcenummer";
		public const string StillstandFieldID = "Stillstand";
		public const string AuspraegungIdFieldID = "AuspraegungId";
		public const string MatchcodeFieldID = "Matchcode";
		public const string VariantentextFieldID = "Variantentext";
		public const string FremdfertigerFieldID = "Fremdfertiger";
		public const string FFMatchcodeFieldID = "FFMatchcode";
		public const string MengeFieldID = "Menge";
		public const string NachkommastellenFieldID = "Nachkommastellen";
		public const string ZeitFieldID = "Zeit";
		public const string MengeneinheitFieldID = "Mengeneinheit";
		public const string EinzelpreisFieldID = "Einzelpreis";
		public const string EinzelpreisLohnFieldID = "EinzelpreisLohn";
		public const string KostenFieldID = "Kosten";
		public const string ZuschlagProzFieldID = "ZuschlagProz";
		public const string ZuschlagFieldID = "Zuschlag";
		public const string GesamtpreisFieldID = "Gesamtpreis";
		public const string DimensionstextFieldID = "Dimensionstext";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the 'TempPpsKalkPrintDetailsItem' class.
		/// </summary>
		public TempPpsKalkPrintDetailsItem() : 
				base() {
		}

		/// <summary>
		/// Initializes a new instance of the 'TempPpsKalkPrintDetailsItem' class.
		/// </summary>
		public TempPpsKalkPrintDetailsItem(int connId
				, int iD) : 
				base() {
			// Both key parts go into the field store through their properties, so a key-only item
			// is enough for Delete.
			this.ConnId = connId;
			this.ID = iD;
		}

		/// <summary>
		/// Initializes a new instance of the 'TempPpsKalkPrintDetailsItem' class, and copies the initial data from the related 'source' instance.
		/// </summary>
		public TempPpsKalkPrintDetailsItem(TempPpsKalkPrintDetailsItem source) {
			// No key arguments are taken here, so the key comes only from what Clone copies from
			// source.
			Clone(source);
		}

		public int ConnId {
			get {
				return this.GetInt32(ConnIdFieldID);
			}
			set {
				this[ConnIdFieldID] = value;
			}
		}

		public int ID {
			get {
				return this.GetInt32(IDFieldID);
			}
			set {
				this[IDFieldID] = value;
			}
		}

		/// <summary>
		/// Nullable integer read with GetNullableInt32; PosIdValue reads the same field through
		/// GetInt32 for callers that need a plain int.
		/// </summary>
		public System.Int32? PosId {
			get {
				return this.GetNullableInt32(PosIdFieldID);
			}
			set {
				this[PosIdFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public int PosIdValue {
			get {
				return this.GetInt32(PosIdFieldID);
			}
		}

		/// <summary>
		/// Same nullable/Value pairing as the other string columns: GetNullableString for the
		/// property and GetString for RessourcenummerValue.
		/// </summary>
		public string Ressourcenummer {
			get {
				return this.GetNullableString(RessourcenummerFieldID);
			}
			set {
				this[RessourcenummerFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string RessourcenummerValue {
			get {
				return this.GetString(RessourcenummerFieldID);
			}
		}

		public string Stillstand {
			get {
				return this.GetNullableString(StillstandFieldID);
			}
			set {
				this[StillstandFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string StillstandValue {
			get {
				return this.GetString(StillstandFieldID);
			}
		}

		public int? AuspraegungId {
			get {
				return this.GetNullableInt32(AuspraegungIdFieldID);
			}
			set {
				this[AuspraegungIdFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public int AuspraegungIdValue {
			get {
				return this.GetInt32(AuspraegungIdFieldID);
			}
		}

		public string Matchcode {
			get {
				return this.GetNullableString(MatchcodeFieldID);
			}
			set {
				this[MatchcodeFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string MatchcodeValue {
			get {
				return this.GetString(MatchcodeFieldID);
			}
		}

		public string Variantentext {
			get {
				return this.GetNullableString(VariantentextFieldID);
			}
			set {
				this[VariantentextFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string VariantentextValue {
			get {
				return this.GetString(VariantentextFieldID);
			}
		}

		public string Fremdfertiger {
			get {
				return this.GetNullableString(FremdfertigerFieldID);
			}
			set {
				this[FremdfertigerFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string FremdfertigerValue {
			get {
				return this.GetString(FremdfertigerFieldID);
			}
		}

		public string FFMatchcode {
			get {
				return this.GetNullableString(FFMatchcodeFieldID);
			}
			set {
				this[FFMatchcodeFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string FFMatchcodeValue {
			get {
				return this.GetString(FFMatchcodeFieldID);
			}
		}

		/// <summary>
		/// Menge is held as a string, not a number, and so are Zeit, Einzelpreis, EinzelpreisLohn,
		/// Kosten, ZuschlagProz, Zuschlag and Gesamtpreis. They can be stored and read back but not
		/// summed here without parsing.
		/// </summary>
		public string Menge {
			get {
				return this.GetNullableString(MengeFieldID);
			}
			set {
				this[MengeFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string MengeValue {
			get {
				return this.GetString(MengeFieldID);
			}
		}

		/// <summary>
		/// The only short-typed column: the property is nullable through GetNullableInt16, and
		/// NachkommastellenValue reads the same field through GetInt16.
		/// </summary>
		public System.Int16? Nachkommastellen {
			get {
				return this.GetNullableInt16(NachkommastellenFieldID);
			}
			set {
				this[NachkommastellenFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Int16 NachkommastellenValue {
			get {
				return this.GetInt16(NachkommastellenFieldID);
			}
		}

		public string Zeit {
			get {
				return this.GetNullableString(ZeitFieldID);
			}
			set {
				this[ZeitFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string ZeitValue {
			get {
				return this.GetString(ZeitFieldID);
			}
		}

		public string Mengeneinheit {
			get {
				return this.GetNullableString(MengeneinheitFieldID);
			}
			set {
				this[MengeneinheitFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string MengeneinheitValue {
			get {
				return this.GetString(MengeneinheitFieldID);
			}
		}

		public string Einzelpreis {
			get {
				return this.GetNullableString(EinzelpreisFieldID);
			}
			set {
				this[EinzelpreisFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string EinzelpreisValue {
			get {
				return this.GetString(EinzelpreisFieldID);
			}
		}

		public string EinzelpreisLohn {
			get {
				return this.GetNullableString(EinzelpreisLohnFieldID);
			}
			set {
				this[EinzelpreisLohnFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string EinzelpreisLohnValue {
			get {
				return this.GetString(EinzelpreisLohnFieldID);
			}
		}

		public string Kosten {
			get {
				return this.GetNullableString(KostenFieldID);
			}
			set {
				this[KostenFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string KostenValue {
			get {
				return this.GetString(KostenFieldID);
			}
		}

		public string ZuschlagProz {
			get {
				return this.GetNullableString(ZuschlagProzFieldID);
			}
			set {
				this[ZuschlagProzFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string ZuschlagProzValue {
			get {
				return this.GetString(ZuschlagProzFieldID);
			}
		}

		public string Zuschlag {
			get {
				return this.GetNullableString(ZuschlagFieldID);
			}
			set {
				this[ZuschlagFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string ZuschlagValue {
			get {
				return this.GetString(ZuschlagFieldID);
			}
		}

		public string Gesamtpreis {
			get {
				return this.GetNullableString(GesamtpreisFieldID);
			}
			set {
				this[GesamtpreisFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string GesamtpreisValue {
			get {
				return this.GetString(GesamtpreisFieldID);
			}
		}

		public string Dimensionstext {
			get {
				return this.GetNullableString(DimensionstextFieldID);
			}
			set {
				this[DimensionstextFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string DimensionstextValue {
			get {
				return this.GetString(DimensionstextFieldID);
			}
		}

		/// <summary>
		/// The only byte-array field and without a Value companion; it is hidden from browsing and
		/// binding yet writable.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Byte[] Timestamp {
			get {
				return this.GetBytes(TimestampFieldID);
			}
			set {
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Returns the item type, which the set's EntityType also reports.
		/// </summary>
		public override System.Type EntityType {
			get {
				return typeof(TempPpsKalkPrintDetailsItem);
			}
		}

		/// <summary>
		/// Creates a key-only item bound to the adapter; no row is read or written here.
		/// </summary>
		public static TempPpsKalkPrintDetailsItem Create(IEntityAdapter adapter, 
				int connId, 
				int iD) {
			TempPpsKalkPrintDetailsItem item = new TempPpsKalkPrintDetailsItem(connId, iD);
			item.Adapter = adapter;
			return item;
		}

		public static TempPpsKalkPrintDetailsItem Fetch(IEntityAdapter adapter, 
				int connId, 
				int iD) {
			return Fetch(adapter, connId, iD, false);
		}

		/// <summary>
		/// Adds ConnId and ID as clause parameters using the constants, so connId 5 and iD 2 become
		/// ConnId = 5 and ID = 2, then hands off to the parameter-list overload.
		/// </summary>
		public static TempPpsKalkPrintDetailsItem Fetch(IEntityAdapter adapter, 
				int connId, 
				int iD, 
				bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIdFieldID, connId);
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// All item fetch overloads end here, so what comes back for a missing row is up to the
		/// adapter.
		/// </summary>
		public static TempPpsKalkPrintDetailsItem Fetch(IEntityAdapter adapter, 
				QueryParameterList parameters) {
			return adapter.Fetch<TempPpsKalkPrintDetailsItem>(parameters);
		}

		/// <summary>
		/// Builds a fresh key-only item with no adapter attached and returns only the IsSucceeded
		/// flag of TryDelete's result.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, 
				int connId, 
				int iD) {
			TempPpsKalkPrintDetailsItem item = new TempPpsKalkPrintDetailsItem(connId, iD);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		/// <summary>
		/// Empty, so no child entity data is updated here.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}
	}

	/// <summary>
	/// Represents a set of 'TempPpsKalkPrintDetails' entities.
	/// </summary>
	[Serializable()]
	public class TempPpsKalkPrintDetailsSet : EntitySet<TempPpsKalkPrintDetailsItem> {

		/// <summary>
		/// Initializes a new instance of the 'TempPpsKalkPrintDetailsSet' class.
		/// </summary>
		public TempPpsKalkPrintDetailsSet() : 
				base() {
		}

		public override Type EntityType {
			get {
				return typeof(TempPpsKalkPrintDetailsItem);
			}
		}

		/// <summary>
		/// Shorthand for fetching without an uncommitted snapshot.
		/// </summary>
		public static TempPpsKalkPrintDetailsSet Fetch(
				IEntityAdapter adapter) {
			return Fetch(adapter, false);
		}

		public static TempPpsKalkPrintDetailsSet Fetch(
				IEntityAdapter adapter, bool uncommittedSnapshot) {
			// No clause parameter is added, so only the snapshot flag reaches the adapter, unlike
			// the mandant filter on TempPpsHalbfertigeErzeugnisseSet.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static TempPpsKalkPrintDetailsSet Fetch(
				IEntityAdapter adapter, QueryParameterList parameters) {
			// Passes a caller-built parameter list straight to the adapter, which is the only way
			// to filter this set's fetch.
			return adapter.Fetch<TempPpsKalkPrintDetailsSet>(parameters);
		}

		/// <summary>
		///  Returns the first item in this set that matches the specified primary key.
		/// </summary>
		public TempPpsKalkPrintDetailsItem FindItem(int connId
				, int iD) {
			PredicatePropertyCollection predicateProps = new PredicatePropertyCollection();
			// The literal "ConnId" must match ConnIdFieldID exactly, casing included; the search
			// runs over items already held in this set rather than querying the adapter.
			predicateProps.AddEquals("ConnId", connId);
			predicateProps.AddEquals("ID", iD);
			return this.FindFirst(predicateProps);
		}
	}
}

#pragma warning restore 1591
