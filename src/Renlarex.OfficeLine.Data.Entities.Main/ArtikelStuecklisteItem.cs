namespace Renlarex.OfficeLine.Data.Entities.Main {
	using System;
	using System.ComponentModel;
	using System.Diagnostics.CodeAnalysis;

	using Renlarex.Core;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// This is an item of the <see cref="ArtikelStuecklisteSet"/> object.
	/// This object represents the properties and methods of a ArtikelStueckliste.
	/// </summary>
	[Serializable]
	public class ArtikelStuecklisteItem : EntityItem {
		#region Primary Keys

		/// <summary>Field name for the <see cref="Stueckliste"/> field.</summary>
		public const string StuecklisteFieldID = "Stueckliste";

		/// <summary>Field name for the <see cref="Element"/> field.</summary>
		public const string ElementFieldID = "Element";

		/// <summary>Field name for the <see cref="Mandant"/> field.</summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>Field name for the <see cref="AuspraegungID"/> field.</summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>Field name for the <see cref="Menge"/> field.</summary>
		public const string MengeFieldID = "Menge";

		/// <summary>Field name for the <see cref="Sortierung"/> field.</summary>
		public const string SortierungFieldID = "Sortierung";

		/// <summary>Field name for the <see cref="Timestamp"/> field.</summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Create a new instance.
		/// </summary>
		public ArtikelStuecklisteItem() {
		}

		/// <summary>
		/// Creates a new instance filled with the specified values.
		/// </summary>
		public ArtikelStuecklisteItem(System.String stueckliste, System.String element, Int16 mandant, Int32 auspraegungID) {
			// All four key parts are set, since AuspraegungID is part of the key for bills of
			// materials.
			this.Stueckliste = stueckliste;
			this.Element = element;
			this.Mandant = mandant;
			this.AuspraegungID = auspraegungID;
		}

		/// <summary>
		/// Clone an item.
		/// </summary>
		public ArtikelStuecklisteItem(ArtikelStuecklisteItem source) {
			// Unlike ArtikelPlanungPositionenItem, nothing is reset after Clone, so the copy has
			// the same full key as the source.
			this.Clone(source);
		}

		#endregion

		#region Properties
		/// <summary>
		/// Gets or sets the Stueckliste value.
		/// from database table ms_ArtikelStueckliste
		/// <remarks>Stueckliste is part of the primary key.</remarks>
		/// </summary>
		public System.String Stueckliste {
			// Stueckliste and Element use the non-nullable GetString, matching their role as key
			// parts.
			get { return this.GetString(StuecklisteFieldID); }
			set { this[StuecklisteFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Element value.
		/// from database table ms_ArtikelStueckliste
		/// <remarks>Element is part of the primary key.</remarks>
		/// </summary>
		public System.String Element {
			get { return this.GetString(ElementFieldID); }
			set { this[ElementFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Mandant value.
		/// from database table ms_ArtikelStueckliste
		/// <remarks>Mandant is part of the primary key.</remarks>
		/// </summary>
		public Int16 Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the AuspraegungID value.
		/// from database table ms_ArtikelStueckliste
		/// <remarks>AuspraegungID is part of the primary key.</remarks>
		/// </summary>
		public Int32 AuspraegungID {
			// AuspraegungID is a non-nullable key part here, so a bill-of-materials line always
			// names one Auspraegung value.
			get { return this.GetInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the Menge value.
		/// from database table ms_ArtikelStueckliste
		/// </summary>
		public Decimal? Menge {
			// Menge is nullable, while MengeValue reads the same field through the non-nullable
			// getter.
			get { return this.GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the Menge value.
		/// from database table ms_ArtikelStueckliste
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Decimal MengeValue {
			get { return this.GetDecimal(MengeFieldID); }
		}
		/// <summary>
		/// Gets or sets the Sortierung value.
		/// from database table ms_ArtikelStueckliste
		/// </summary>
		public Int32? Sortierung {
			// Sortierung is nullable, and nothing in this class enforces that its values are
			// unique or in sequence.
			get { return this.GetNullableInt32(SortierungFieldID); }
			set { this[SortierungFieldID] = value; }
		}

		/// <summary>
		/// Gets the Sortierung value.
		/// from database table ms_ArtikelStueckliste
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Int32 SortierungValue {
			get { return this.GetInt32(SortierungFieldID); }
		}

		/// <summary>
		/// Gets or sets the Timestamp value.
		/// from database table ms_ArtikelStueckliste
		/// </summary>
		[Browsable(false), HiddenForDataBinding()]
		public Byte[] Timestamp {
			// Timestamp holds the raw row-version bytes and is hidden from binding.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the item's entity type.
		/// </summary>
		public override Type EntityType {
			get { return typeof(ArtikelStuecklisteItem); }
		}
		#endregion

		#region Operations

		#region Create

		/// <summary>
		/// Create a new instance of objects specified by <see cref="T:ArtikelStuecklisteItem"/> and
		/// assigned to the specified entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter to be assign to the new object.</param>
		/// <returns>
		/// An object of type <see cref="T:ArtikelStuecklisteItem"/> with no data.
		/// </returns>
		public static ArtikelStuecklisteItem Create(IEntityAdapter adapter, System.String stueckliste, System.String element, Int16 mandant, Int32 auspraegungID) {
			// The item is bound to the adapter at creation, so later persistence calls on it go
			// through that adapter.
			return new ArtikelStuecklisteItem(stueckliste, element, mandant, auspraegungID) { Adapter = adapter };
		}

		#endregion

		#region Fetch

		/// <summary>
		/// Fetches a new instance of the item for the given key values.
		/// </summary>
		public static ArtikelStuecklisteItem Fetch(IEntityAdapter adapter, System.String stueckliste, System.String element, Int16 mandant, Int32 auspraegungID) {
			// Defaults uncommittedSnapshot to false.
			return ArtikelStuecklisteItem.Fetch(adapter, stueckliste, element, mandant, auspraegungID, false);
		}

		/// <summary>
		/// Fetches a new instance of the item for the given key values.
		/// </summary>
		public static ArtikelStuecklisteItem Fetch(IEntityAdapter adapter, System.String stueckliste, System.String element, Int16 mandant, Int32 auspraegungID, Boolean uncommittedSnapshot) {
			// All four key parts go into the clause, so a single fetch cannot cover several
			// AuspraegungID values.
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(StuecklisteFieldID, stueckliste);
			parameters.AddClauseParameter(ElementFieldID, element);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
			return ArtikelStuecklisteItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance of the item based on the specified query parameter list.
		/// </summary>
		public static ArtikelStuecklisteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Whatever the adapter returns when no row matches is passed straight back to the
			// caller.
			return adapter.Fetch<ArtikelStuecklisteItem>(parameters);
		}
		#endregion

		#region Delete

		/// <summary>
		/// Deletes the item.
		/// </summary>
		public static Boolean Delete(IEntityAdapter adapter, System.String stueckliste, System.String element, Int16 mandant, Int32 auspraegungID) {
			// Deleting needs only the key, so a key-only instance is built rather than loading the
			// row first.
			var entity = new ArtikelStuecklisteItem(stueckliste, element, mandant, auspraegungID);
			// The result of TryDelete is reduced to a Boolean, so any failure detail is dropped.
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
