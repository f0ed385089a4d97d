namespace Renlarex.OfficeLine.Data.Entities.Main {
	using System;
	using System.ComponentModel;
	using System.Diagnostics.CodeAnalysis;

	using Renlarex.Core;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// This is an item of the <see cref="ArtikelPlanungPositionenSet"/> object.
	/// This object represents the properties and methods of a ArtikelPlanungPositionen.
	/// </summary>
	[Serializable]
	public class ArtikelPlanungPositionenItem : EntityItem {
		#region Primary Keys

		/// <summary>Field name for the <see cref="PlanPosID"/> field.</summary>
		public const string PlanPosIDFieldID = "PlanPosID";

		/// <summary>Field name for the <see cref="PlanID"/> field.</summary>
		public const string PlanIDFieldID = "PlanID";

		/// <summary>Field name for the <see cref="Mandant"/> field.</summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>Field name for the <see cref="Artikelnummer"/> field.</summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>Field name for the <see cref="AuspraegungID"/> field.</summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>Field name for the <see cref="Datum"/> field.</summary>
		public const string DatumFieldID = "Datum";

		/// <summary>Field name for the <see cref="MengeBasis0"/> field.</summary>
		public const string MengeBasis0FieldID = "MengeBasis0";

		/// <summary>Field name for the <see cref="MengeBasis1"/> field.</summary>
		public const string MengeBasis1FieldID = "MengeBasis1";

		/// <summary>Field name for the <see cref="MengeBasisAuswertung"/> field.</summary>
		public const string MengeBasisAuswertungFieldID = "MengeBasisAuswertung";

		/// <summary>Field name for the <see cref="DatumErstellt"/> field.</summary>
		public const string DatumErstelltFieldID = "DatumErstellt";

		/// <summary>Field name for the <see cref="BenutzerErstellt"/> field.</summary>
		public const string BenutzerErstelltFieldID = "BenutzerErstellt";

		/// <summary>Field name for the <see cref="DatumGeaendert"/> field.</summary>
		public const string DatumGeaendertFieldID = "DatumGeaendert";

		/// <summary>Field name for the <see cref="BenutzerGeaendert"/> field.</summary>
		public const string BenutzerGeaendertFieldID = "BenutzerGeaendert";

		/// <summary>Field name for the <see cref="Timestamp"/> field.</summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Create a new instance.
		/// </summary>
		public ArtikelPlanungPositionenItem() {
		}

		/// <summary>
		/// Creates a new instance filled with the specified values.
		/// </summary>
		public ArtikelPlanungPositionenItem(Int32 planPosID, Int32 planID, Int16 mandant) {
			// Only the three key fields are set here, so an item built this way carries no other
			// data until it is fetched or filled.
			this.PlanPosID = planPosID;
			this.PlanID = planID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Clone an item.
		/// </summary>
		public ArtikelPlanungPositionenItem(ArtikelPlanungPositionenItem source) {
			// Clone copies every field from the source, including the full key.
			this.Clone(source);
			// PlanPosID is reset to 0 after cloning so the copy does not keep the source's
			// position key; PlanID and Mandant stay, so the copy belongs to the same plan and
			// tenant.
			this.PlanPosID = 0;
		}

		#endregion

		#region Properties
		/// <summary>
		/// Gets or sets the PlanPosID value.
		/// from database table ms_ArtikelPlanungPositionen
		/// <remarks>PlanPosID is part of the primary key.</remarks>
		/// </summary>
		public Int32 PlanPosID {
			// The key getters use the non-nullable GetInt32 and GetInt16, matching the
			// non-nullable key properties.
			get { return this.GetInt32(PlanPosIDFieldID); }
			set { this[PlanPosIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the PlanID value.
		/// from database table ms_ArtikelPlanungPositionen
		/// <remarks>PlanID is part of the primary key.</remarks>
		/// </summary>
		public Int32 PlanID {
			get { return this.GetInt32(PlanIDFieldID); }
			set { this[PlanIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Mandant value.
		/// from database table ms_ArtikelPlanungPositionen
		/// <remarks>Mandant is part of the primary key.</remarks>
		/// </summary>
		public Int16 Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Artikelnummer value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		public String Artikelnummer {
			// Artikelnummer goes through GetNullableString, so an empty column reads as null here,
			// while ArtikelnummerValue uses GetString on the same field.
			get { return this.GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the Artikelnummer value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public String ArtikelnummerValue {
			// This is the read-only, non-nullable view of the same field; it is hidden from
			// property grids and data binding so only the nullable property shows there.
			get { return this.GetString(ArtikelnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the AuspraegungID value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		public Int32? AuspraegungID {
			// AuspraegungID is nullable on planning positions but is a non-nullable key part on
			// ArtikelStuecklisteItem.
			get { return this.GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the AuspraegungID value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Int32 AuspraegungIDValue {
			// The Value properties read the same field as their nullable twins through the plain
			// getter, so callers choose between null and the getter's value for a missing entry.
			get { return this.GetInt32(AuspraegungIDFieldID); }
		}
		/// <summary>
		/// Gets or sets the Datum value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		public DateTime? Datum {
			// Datum is the date the planned quantities belong to, and it can be null.
			get { return this.GetNullableDateTime(DatumFieldID); }
			set { this[DatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the Datum value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public System.DateTime DatumValue {
			get { return this.GetDateTime(DatumFieldID); }
		}
		/// <summary>
		/// Gets or sets the MengeBasis0 value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		public Decimal? MengeBasis0 {
			// The three quantity fields are independent nullable decimals, and nothing in this
			// class ties one to another.
			get { return this.GetNullableDecimal(MengeBasis0FieldID); }
			set { this[MengeBasis0FieldID] = value; }
		}

		/// <summary>
		/// Gets the MengeBasis0 value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Decimal MengeBasis0Value {
			get { return this.GetDecimal(MengeBasis0FieldID); }
		}
		/// <summary>
		/// Gets or sets the MengeBasis1 value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		public Decimal? MengeBasis1 {
			get { return this.GetNullableDecimal(MengeBasis1FieldID); }
			set { this[MengeBasis1FieldID] = value; }
		}

		/// <summary>
		/// Gets the MengeBasis1 value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Decimal MengeBasis1Value {
			get { return this.GetDecimal(MengeBasis1FieldID); }
		}
		/// <summary>
		/// Gets or sets the MengeBasisAuswertung value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		public Decimal? MengeBasisAuswertung {
			get { return this.GetNullableDecimal(MengeBasisAuswertungFieldID); }
			set { this[MengeBasisAuswertungFieldID] = value; }
		}

		/// <summary>
		/// Gets the MengeBasisAuswertung value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Decimal MengeBasisAuswertungValue {
			get { return this.GetDecimal(MengeBasisAuswertungFieldID); }
		}
		/// <summary>
		/// Gets or sets the DatumErstellt value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		public DateTime? DatumErstellt {
			get { return this.GetNullableDateTime(DatumErstelltFieldID); }
			set { this[DatumErstelltFieldID] = value; }
		}

		/// <summary>
		/// Gets the DatumErstellt value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public System.DateTime DatumErstelltValue {
			// The creation and change stamps have plain setters, so nothing in this class fills
			// them in on save.
			get { return this.GetDateTime(DatumErstelltFieldID); }
		}

		/// <summary>
		/// Gets or sets the BenutzerErstellt value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		public String BenutzerErstellt {
			get { return this.GetNullableString(BenutzerErstelltFieldID); }
			set { this[BenutzerErstelltFieldID] = value; }
		}

		/// <summary>
		/// Gets the BenutzerErstellt value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public String BenutzerErstelltValue {
			get { return this.GetString(BenutzerErstelltFieldID); }
		}
		/// <summary>
		/// Gets or sets the DatumGeaendert value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		public DateTime? DatumGeaendert {
			get { return this.GetNullableDateTime(DatumGeaendertFieldID); }
			set { this[DatumGeaendertFieldID] = value; }
		}

		/// <summary>
		/// Gets the DatumGeaendert value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public System.DateTime DatumGeaendertValue {
			get { return this.GetDateTime(DatumGeaendertFieldID); }
		}

		/// <summary>
		/// Gets or sets the BenutzerGeaendert value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		public String BenutzerGeaendert {
			get { return this.GetNullableString(BenutzerGeaendertFieldID); }
			set { this[BenutzerGeaendertFieldID] = value; }
		}

		/// <summary>
		/// Gets the BenutzerGeaendert value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public String BenutzerGeaendertValue {
			get { return this.GetString(BenutzerGeaendertFieldID); }
		}

		/// <summary>
		/// Gets or sets the Timestamp value.
		/// from database table ms_ArtikelPlanungPositionen
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Byte[] Timestamp {
			// Timestamp holds the raw row-version bytes and is hidden from binding; it is passed
			// through as a byte array.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the item's entity type.
		/// </summary>
		public override Type EntityType {
			// Returns the concrete type so the adapter can map this item to its table.
			get { return typeof(ArtikelPlanungPositionenItem); }
		}
		#endregion

		#region Operations

		#region Create

		/// <summary>
		/// Create a new instance of objects specified by <see cref="T:ArtikelPlanungPositionenItem"/> and
		/// assigned to the specified entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter to be assign to the new object.</param>
		/// <returns>
		/// An object of type <see cref="T:ArtikelPlanungPositionenItem"/> with no data.
		/// </returns>
		public static ArtikelPlanungPositionenItem Create(IEntityAdapter adapter, Int32 planPosID, Int32 planID, Int16 mandant) {
			// The item is bound to the adapter at creation, so later persistence calls on it go
			// through that adapter.
			return new ArtikelPlanungPositionenItem(planPosID, planID, mandant) { Adapter = adapter };
		}

		#endregion

		#region Fetch

		/// <summary>
		/// Fetches a new instance of the item for the given key values.
		/// </summary>
		public static ArtikelPlanungPositionenItem Fetch(IEntityAdapter adapter, Int32 planPosID, Int32 planID, Int16 mandant) {
			// Defaults uncommittedSnapshot to false.
			return ArtikelPlanungPositionenItem.Fetch(adapter, planPosID, planID, mandant, false);
		}

		/// <summary>
		/// Fetches a new instance of the item for the given key values.
		/// </summary>
		public static ArtikelPlanungPositionenItem Fetch(IEntityAdapter adapter, Int32 planPosID, Int32 planID, Int16 mandant, Boolean uncommittedSnapshot) {
			// The clause needs all three key parts, so a fetch that leaves out PlanID or Mandant
			// cannot return a position from another plan or tenant.
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(PlanPosIDFieldID, planPosID);
			parameters.AddClauseParameter(PlanIDFieldID, planID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return ArtikelPlanungPositionenItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance of the item based on the specified query parameter list.
		/// </summary>
		public static ArtikelPlanungPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Whatever the adapter returns when no row matches is passed straight back to the
			// caller.
			return adapter.Fetch<ArtikelPlanungPositionenItem>(parameters);
		}
		#endregion

		#region Delete

		/// <summary>
		/// Deletes the item.
		/// </summary>
		public static Boolean Delete(IEntityAdapter adapter, Int32 planPosID, Int32 planID, Int16 mandant) {
			// Deleting needs only the key, so a key-only instance is built rather than loading the
			// row first.
			var entity = new ArtikelPlanungPositionenItem(planPosID, planID, mandant);
			// The result of TryDelete is reduced to a Boolean, so the caller sees only success or
			// failure and none of its detail.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		#endregion

		#endregion

		#region Helper Methods
		/// <summary>
		///  Updates the item's constrained data.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}
		#endregion
	}
}
