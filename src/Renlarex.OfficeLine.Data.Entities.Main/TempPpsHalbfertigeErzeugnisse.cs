/*
 * Defines an entity item keyed by two integers (ConnID, ID) and a set of such items, and stores
 * every column in the base item's field store under a string field ID. Each property reads through
 * a typed getter keyed by its constant and writes through the indexer with the same constant. Most
 * nullable properties have a read-only Value companion that reads the same field as a non-nullable
 * type. Static Create, Fetch and Delete take an IEntityAdapter, build key-only items or
 * QueryParameterList clauses from the key constants, and hand off to the adapter. The set fetches
 * by mandant, with or without an uncommitted snapshot, and finds items by key among those it
 * already holds.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main {
	using System;
	using System.ComponentModel;
	using System.Xml.Serialization;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Represents the entity object 'TempPpsHalbfertigeErzeugnisse'.
	/// </summary>
	[Serializable()]
	public class TempPpsHalbfertigeErzeugnisseItem : EntityItem {

		/// <summary>
		/// These strings are the keys into the item's indexer and also the names added as query
		/// clause parameters, so changing one renames the field for the property and for every
		/// Fetch that uses it.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string ProjektFieldID = "Projekt";
		public const string BelIDFieldID = "BelID";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string VerursacherFieldID = "Verursacher";
		public const string MaterialkostenFieldID = "Materialkosten";
		public const string FertigungskostenFieldID = "Fertigungskosten";
		public const string LohnkostenFieldID = "Lohnkosten";
		public const string FremdarbeitFieldID = "Fremdarbeit";
		public const string GesamtsummeKostenFieldID = "GesamtsummeKosten";
		public const string GefertigteTeileFieldID = "GefertigteTeile";
		public const string AktuellerBestandHEFieldID = "AktuellerBestandHE";
		public const string MaterialgemeinkostenFieldID = "Materialgemeinkosten";
		public const string MaterialgemeinkostenZuschlagFieldID = "MaterialgemeinkostenZuschlag";
		public const string FertigungsgemeinkostenFieldID = "Fertigungsgemeinkosten";
		public const string FertigungsgemeinkostenZuschlagFieldID = "FertigungsgemeinkostenZuschlag";
		public const string VertriebsgemeinkostenFieldID = "Vertriebsgemeinkosten";
		public const string VertriebsgemeinkostenZuschlagFieldID = "VertriebsgemeinkostenZuschlag";
		public const string VerwaltungsgemeinkostenFieldID = "Verwaltungsgemeinkosten";
		public const string VerwaltungsgemeinkostenZuschlagFieldID = "VerwaltungsgemeinkostenZuschlag";
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the 'TempPpsHalbfertigeErzeugnisseItem' class.
		/// </summary>
		public TempPpsHalbfertigeErzeugnisseItem() : 
				base() {
		}

		/// <summary>
		/// Initializes a new instance of the 'TempPpsHalbfertigeErzeugnisseItem' class.
		/// </summary>
		public TempPpsHalbfertigeErzeugnisseItem(int connID
				, int iD) : 
				base() {
			// Assigning through the properties writes both key parts into the field store, and
			// Delete relies on that when it is given only a key.
			this.ConnID = connID;
			this.ID = iD;
		}

		/// <summary>
		/// Initializes a new instance of the 'TempPpsHalbfertigeErzeugnisseItem' class, and copies the initial data from the related 'source' instance.
		/// </summary>
		public TempPpsHalbfertigeErzeugnisseItem(TempPpsHalbfertigeErzeugnisseItem source) {
			// No key arguments are taken here, so the key comes only from what Clone copies from
			// source.
			Clone(source);
		}

		/// <summary>
		/// First part of the composite key: the getter reads the stored field through GetInt32 and
		/// the setter writes the value back under ConnIDFieldID.
		/// </summary>
		public int ConnID {
			get {
				return this.GetInt32(ConnIDFieldID);
			}
			set {
				this[ConnIDFieldID] = value;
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
		/// Nullable view of the mandant field, read through GetNullableInt16; MandantValue below
		/// reads the same field through GetInt16 for callers that need a plain short.
		/// </summary>
		public System.Int16? Mandant {
			get {
				return this.GetNullableInt16(MandantFieldID);
			}
			set {
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Read-only and hidden from property browsers by Browsable(false); it has no setter, so
		/// writes go through Mandant.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Int16 MandantValue {
			get {
				return this.GetInt16(MandantFieldID);
			}
		}

		/// <summary>
		/// Same nullable/Value pairing as Mandant, for a string field: Projekt reads with
		/// GetNullableString and ProjektValue reads the same key with GetString.
		/// </summary>
		public string Projekt {
			get {
				return this.GetNullableString(ProjektFieldID);
			}
			set {
				this[ProjektFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string ProjektValue {
			get {
				return this.GetString(ProjektFieldID);
			}
		}

		public int? BelID {
			get {
				return this.GetNullableInt32(BelIDFieldID);
			}
			set {
				this[BelIDFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public int BelIDValue {
			get {
				return this.GetInt32(BelIDFieldID);
			}
		}

		public string Artikelnummer {
			get {
				return this.GetNullableString(ArtikelnummerFieldID);
			}
			set {
				this[ArtikelnummerFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string ArtikelnummerValue {
			get {
				return this.GetString(ArtikelnummerFieldID);
			}
		}

		public string Verursacher {
			get {
				return this.GetNullableString(VerursacherFieldID);
			}
			set {
				this[VerursacherFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public string VerursacherValue {
			get {
				return this.GetString(VerursacherFieldID);
			}
		}

		/// <summary>
		/// The cost and quantity fields from here down are all decimals with the same
		/// nullable-plus-Value pattern, and none is computed from another, so GesamtsummeKosten
		/// holds whatever was assigned rather than a sum of the other cost fields.
		/// </summary>
		public System.Decimal? Materialkosten {
			get {
				return this.GetNullableDecimal(MaterialkostenFieldID);
			}
			set {
				this[MaterialkostenFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal MaterialkostenValue {
			get {
				return this.GetDecimal(MaterialkostenFieldID);
			}
		}

		public System.Decimal? Fertigungskosten {
			get {
				return this.GetNullableDecimal(FertigungskostenFieldID);
			}
			set {
				this[FertigungskostenFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal FertigungskostenValue {
			get {
				return this.GetDecimal(FertigungskostenFieldID);
			}
		}

		public System.Decimal? Lohnkosten {
			get {
				return this.GetNullableDecimal(LohnkostenFieldID);
			}
			set {
				this[LohnkostenFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal LohnkostenValue {
			get {
				return this.GetDecimal(LohnkostenFieldID);
			}
		}

		public System.Decimal? Fremdarbeit {
			get {
				return this.GetNullableDecimal(FremdarbeitFieldID);
			}
			set {
				this[FremdarbeitFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal FremdarbeitValue {
			get {
				return this.GetDecimal(FremdarbeitFieldID);
			}
		}

		public System.Decimal? GesamtsummeKosten {
			get {
				return this.GetNullableDecimal(GesamtsummeKostenFieldID);
			}
			set {
				this[GesamtsummeKostenFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal GesamtsummeKostenValue {
			get {
				return this.GetDecimal(GesamtsummeKostenFieldID);
			}
		}

		public System.Decimal? GefertigteTeile {
			get {
				return this.GetNullableDecimal(GefertigteTeileFieldID);
			}
			set {
				this[GefertigteTeileFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal GefertigteTeileValue {
			get {
				return this.GetDecimal(GefertigteTeileFieldID);
			}
		}

		public System.Decimal? AktuellerBestandHE {
			get {
				return this.GetNullableDecimal(AktuellerBestandHEFieldID);
			}
			set {
				this[AktuellerBestandHEFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal AktuellerBestandHEValue {
			get {
				return this.GetDecimal(AktuellerBestandHEFieldID);
			}
		}

		public System.Decimal? Materialgemeinkosten {
			get {
				return this.GetNullableDecimal(MaterialgemeinkostenFieldID);
			}
			set {
				this[MaterialgemeinkostenFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal MaterialgemeinkostenValue {
			get {
				return this.GetDecimal(MaterialgemeinkostenFieldID);
			}
		}

		/// <summary>
		/// Each overhead field has a matching Zuschlag field that is stored on its own; this item
		/// never derives one from the other.
		/// </summary>
		public System.Decimal? MaterialgemeinkostenZuschlag {
			get {
				return this.GetNullableDecimal(MaterialgemeinkostenZuschlagFieldID);
			}
			set {
				this[MaterialgemeinkostenZuschlagFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal MaterialgemeinkostenZuschlagValue {
			get {
				return this.GetDecimal(MaterialgemeinkostenZuschlagFieldID);
			}
		}

		public System.Decimal? Fertigungsgemeinkosten {
			get {
				return this.GetNullableDecimal(FertigungsgemeinkostenFieldID);
			}
			set {
				this[FertigungsgemeinkostenFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal FertigungsgemeinkostenValue {
			get {
				return this.GetDecimal(FertigungsgemeinkostenFieldID);
			}
		}

		public System.Decimal? FertigungsgemeinkostenZuschlag {
			get {
				return this.GetNullableDecimal(FertigungsgemeinkostenZuschlagFieldID);
			}
			set {
				this[FertigungsgemeinkostenZuschlagFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal FertigungsgemeinkostenZuschlagValue {
			get {
				return this.GetDecimal(FertigungsgemeinkostenZuschlagFieldID);
			}
		}

		public System.Decimal? Vertriebsgemeinkosten {
			get {
				return this.GetNullableDecimal(VertriebsgemeinkostenFieldID);
			}
			set {
				this[VertriebsgemeinkostenFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal VertriebsgemeinkostenValue {
			get {
				return this.GetDecimal(VertriebsgemeinkostenFieldID);
			}
		}

		public System.Decimal? VertriebsgemeinkostenZuschlag {
			get {
				return this.GetNullableDecimal(VertriebsgemeinkostenZuschlagFieldID);
			}
			set {
				this[VertriebsgemeinkostenZuschlagFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal VertriebsgemeinkostenZuschlagValue {
			get {
				return this.GetDecimal(VertriebsgemeinkostenZuschlagFieldID);
			}
		}

		public System.Decimal? Verwaltungsgemeinkosten {
			get {
				return this.GetNullableDecimal(VerwaltungsgemeinkostenFieldID);
			}
			set {
				this[VerwaltungsgemeinkostenFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal VerwaltungsgemeinkostenValue {
			get {
				return this.GetDecimal(VerwaltungsgemeinkostenFieldID);
			}
		}

		public System.Decimal? VerwaltungsgemeinkostenZuschlag {
			get {
				return this.GetNullableDecimal(VerwaltungsgemeinkostenZuschlagFieldID);
			}
			set {
				this[VerwaltungsgemeinkostenZuschlagFieldID] = value;
			}
		}

		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding()]
		public System.Decimal VerwaltungsgemeinkostenZuschlagValue {
			get {
				return this.GetDecimal(VerwaltungsgemeinkostenZuschlagFieldID);
			}
		}

		/// <summary>
		/// Timestamp is the only byte-array field and has no Value companion; it is hidden from
		/// browsing and binding but stays writable.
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
		/// Reports the item type itself, which the set's EntityType also returns.
		/// </summary>
		public override System.Type EntityType {
			get {
				return typeof(TempPpsHalbfertigeErzeugnisseItem);
			}
		}

		/// <summary>
		/// Builds an item that carries only the key and attaches the adapter; nothing is fetched or
		/// stored here.
		/// </summary>
		public static TempPpsHalbfertigeErzeugnisseItem Create(IEntityAdapter adapter, 
				int connID, 
				int iD) {
			TempPpsHalbfertigeErzeugnisseItem item = new TempPpsHalbfertigeErzeugnisseItem(connID, iD);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Shorthand for the snapshot overload with uncommittedSnapshot set to false.
		/// </summary>
		public static TempPpsHalbfertigeErzeugnisseItem Fetch(IEntityAdapter adapter, 
				int connID, 
				int iD) {
			return Fetch(adapter, connID, iD, false);
		}

		/// <summary>
		/// Turns the key into two clause parameters named by the field ID constants, so connID 3
		/// and iD 17 give ConnID = 3 and ID = 17, then delegates to the parameter-list overload.
		/// </summary>
		public static TempPpsHalbfertigeErzeugnisseItem Fetch(IEntityAdapter adapter, 
				int connID, 
				int iD, 
				bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Every item fetch ends here, so the adapter's Fetch decides what comes back when no row
		/// matches.
		/// </summary>
		public static TempPpsHalbfertigeErzeugnisseItem Fetch(IEntityAdapter adapter, 
				QueryParameterList parameters) {
			return adapter.Fetch<TempPpsHalbfertigeErzeugnisseItem>(parameters);
		}

		/// <summary>
		/// Deletes by key alone: a fresh key-only item with no adapter attached is passed to
		/// TryDelete, and only the IsSucceeded flag of the result is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, 
				int connID, 
				int iD) {
			TempPpsHalbfertigeErzeugnisseItem item = new TempPpsHalbfertigeErzeugnisseItem(connID, iD);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		/// <summary>
		/// Left empty, so nothing is updated here for any child entity passed in.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}
	}

	/// <summary>
	/// Represents a set of 'TempPpsHalbfertigeErzeugnisse' entities.
	/// </summary>
	[Serializable()]
	public class TempPpsHalbfertigeErzeugnisseSet : EntitySet<TempPpsHalbfertigeErzeugnisseItem> {

		/// <summary>
		/// Initializes a new instance of the 'TempPpsHalbfertigeErzeugnisseSet' class.
		/// </summary>
		public TempPpsHalbfertigeErzeugnisseSet() : 
				base() {
		}

		/// <summary>
		/// Returns the item type rather than the set type.
		/// </summary>
		public override Type EntityType {
			get {
				return typeof(TempPpsHalbfertigeErzeugnisseItem);
			}
		}

		/// <summary>
		/// Fetches the rows for one mandant without an uncommitted snapshot.
		/// </summary>
		public static TempPpsHalbfertigeErzeugnisseSet Fetch(
				IEntityAdapter adapter
				, short mandant) {
			return Fetch(adapter, mandant, false);
		}

		public static TempPpsHalbfertigeErzeugnisseSet Fetch(
				IEntityAdapter adapter
				, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" equals the item's MandantFieldID, and the two must be kept in
			// step if the field is renamed.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static TempPpsHalbfertigeErzeugnisseSet Fetch(
				IEntityAdapter adapter, QueryParameterList parameters) {
			// Unlike the mandant overloads, this one passes any caller-built parameter list
			// straight to the adapter.
			return adapter.Fetch<TempPpsHalbfertigeErzeugnisseSet>(parameters);
		}

		/// <summary>
		///  Returns the first item in this set that matches the specified primary key.
		/// </summary>
		public TempPpsHalbfertigeErzeugnisseItem FindItem(int connID
				, int iD) {
			// Matches on the literals "ConnID" and "ID", which must equal the item's field IDs,
			// and searches the items already in this set instead of querying through the adapter.
			PredicatePropertyCollection predicateProps = new PredicatePropertyCollection();
			predicateProps.AddEquals("ConnID", connID);
			predicateProps.AddEquals("ID", iD);
			return this.FindFirst(predicateProps);
		}
	}
}

#pragma warning restore 1591
