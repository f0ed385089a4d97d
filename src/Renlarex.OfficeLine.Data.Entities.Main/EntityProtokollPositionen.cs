/*
 * Maps data rows onto VWProtokollPositionenItem and groups them in VWProtokollPositionenSet. Each
 * property reads and writes a named field through the base class's typed getters and its string
 * indexer. An item is identified by Protokollnummer, ProtokollKopfPosNummer, ProtokollBelPosNr and
 * Mandant together. The static Fetch overloads all end in one that hands a QueryParameterList to
 * IEntityAdapter.Fetch. The shorter overloads fill that list with clause parameters and pass false
 * for uncommittedSnapshot. Create, unlike the key constructor, also attaches the adapter to the
 * new item.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main {
	#region VWProtokollPositionenItem
	[Serializable]	
	public class VWProtokollPositionenItem : EntityItem {
		/// <summary>
		/// These IDs are the keys used by the indexer and the typed getters, and Fetch uses them as
		/// clause parameter names. The set class below repeats several of them as string literals,
		/// so renaming a field means changing both places.
		/// </summary>
		public const string ProtokollBelPosNrFieldID = "ProtokollBelPosNr";
		public const string ProtokollnummerFieldID = "Protokollnummer";
		public const string ProtokollKopfPosNummerFieldID = "ProtokollKopfPosNummer";
		public const string MandantFieldID = "Mandant";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AnzeigepositionFieldID = "Anzeigeposition";
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		public const string IndexnummerFieldID = "Indexnummer";
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		public const string EinzelpreisFieldID = "Einzelpreis";
		public const string EinzelpreisNksFieldID = "EinzelpreisNks";
		public const string GesamtpreisFieldID = "Gesamtpreis";
		public const string MengeFieldID = "Menge";
		public const string MengeneinheitFieldID = "Mengeneinheit";
		public const string PreiseinheitFieldID = "Preiseinheit";
		public const string TimestampFieldID = "Timestamp";
		
		public VWProtokollPositionenItem() {}
		
		/// <summary>
		/// Sets only the four key fields and leaves Adapter unset. Delete uses this bare key item,
		/// and Create adds the adapter afterwards.
		/// </summary>
		public VWProtokollPositionenItem(int protokollnummer, int protokollKopfPosNummer, int protokollBelPosNr, short mandant) {
			Protokollnummer = protokollnummer;
			ProtokollKopfPosNummer = protokollKopfPosNummer;
			ProtokollBelPosNr = protokollBelPosNr;
			Mandant = mandant;
		}

		/// <summary>
		/// Field values are copied by the base Clone, so that method decides what is carried over,
		/// not this constructor.
		/// </summary>
		public VWProtokollPositionenItem(VWProtokollPositionenItem source) {
			Clone(source);
		}
	
		/// <summary>
		/// The four key properties use non-nullable getters. Other columns below pair a nullable
		/// property with a ...Value property.
		/// </summary>
		public int ProtokollBelPosNr {
			get { return GetInt32(ProtokollBelPosNrFieldID); }
			set { this[ProtokollBelPosNrFieldID] = value; }
		}
	
		public int Protokollnummer {
			get { return GetInt32(ProtokollnummerFieldID); }
			set { this[ProtokollnummerFieldID] = value; }
		}
	
		public int ProtokollKopfPosNummer {
			get { return GetInt32(ProtokollKopfPosNummerFieldID); }
			set { this[ProtokollKopfPosNummerFieldID] = value; }
		}
	
		public short Mandant {
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
	
		/// <summary>
		/// Nullable columns come in pairs. This property yields null when the field holds nothing,
		/// while the matching Value property, hidden from binding and property grids, gives a
		/// non-null result to code that cannot handle null.
		/// </summary>
		public string Artikelnummer {
			get { return GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// Returns Artikelnummer when not null; otherwise an empty string.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public string ArtikelnummerValue { 
			get { return GetString(ArtikelnummerFieldID); } 
		}
	
		public string Anzeigeposition {
			get { return GetNullableString(AnzeigepositionFieldID); }
			set { this[AnzeigepositionFieldID] = value; }
		}

		/// <summary>
		/// Returns Anzeigeposition when not null; otherwise an empty string.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public string AnzeigepositionValue { 
			get { return GetString(AnzeigepositionFieldID); } 
		}
	
		public string Bezeichnung1 {
			get { return GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		}

		/// <summary>
		/// Returns Bezeichnung1 when not null; otherwise an empty string.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public string Bezeichnung1Value { 
			get { return GetString(Bezeichnung1FieldID); } 
		}
	
		public Int32? Indexnummer {
			get { return GetNullableInt32(IndexnummerFieldID); }
			set { this[IndexnummerFieldID] = value; }
		}

		/// <summary>
		/// Returns Indexnummer when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public int IndexnummerValue { 
			get { return GetInt32(IndexnummerFieldID); } 
		}
	
		public string Bezeichnung2 {
			get { return GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = value; }
		}

		/// <summary>
		/// Returns Bezeichnung2 when not null; otherwise an empty string.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public string Bezeichnung2Value { 
			get { return GetString(Bezeichnung2FieldID); } 
		}
	
		public Decimal? Einzelpreis {
			get { return GetNullableDecimal(EinzelpreisFieldID); }
			set { this[EinzelpreisFieldID] = value; }
		}

		/// <summary>
		/// Returns Einzelpreis when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public decimal EinzelpreisValue { 
			get { return GetDecimal(EinzelpreisFieldID); } 
		}
	
		public Int16? EinzelpreisNks {
			get { return GetNullableInt16(EinzelpreisNksFieldID); }
			set { this[EinzelpreisNksFieldID] = value; }
		}

		/// <summary>
		/// Returns EinzelpreisNks when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public short EinzelpreisNksValue { 
			get { return GetInt16(EinzelpreisNksFieldID); } 
		}
	
		public Decimal? Gesamtpreis {
			get { return GetNullableDecimal(GesamtpreisFieldID); }
			set { this[GesamtpreisFieldID] = value; }
		}

		/// <summary>
		/// Returns Gesamtpreis when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public decimal GesamtpreisValue { 
			get { return GetDecimal(GesamtpreisFieldID); } 
		}
	
		public Decimal? Menge {
			get { return GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		/// <summary>
		/// Returns Menge when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public decimal MengeValue { 
			get { return GetDecimal(MengeFieldID); } 
		}
	
		public string Mengeneinheit {
			get { return GetNullableString(MengeneinheitFieldID); }
			set { this[MengeneinheitFieldID] = value; }
		}

		/// <summary>
		/// Returns Mengeneinheit when not null; otherwise an empty string.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public string MengeneinheitValue { 
			get { return GetString(MengeneinheitFieldID); } 
		}
	
		public Int32? Preiseinheit {
			get { return GetNullableInt32(PreiseinheitFieldID); }
			set { this[PreiseinheitFieldID] = value; }
		}

		/// <summary>
		/// Returns Preiseinheit when not null; otherwise the default value.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]		
		public int PreiseinheitValue { 
			get { return GetInt32(PreiseinheitFieldID); } 
		}
	
		/// <summary>
		/// The raw bytes are exposed but kept out of data binding and property grids, so bound UI
		/// neither shows nor edits them.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
	
		/// <summary>
		/// Reports the concrete item type to the base class. The set's EntityType returns this same
		/// type, not the set type.
		/// </summary>
		public override Type EntityType {
			get { return typeof(VWProtokollPositionenItem); }
		}

		/// <summary>
		/// Same as the key constructor plus the Adapter initializer, so the returned item already
		/// carries the adapter it was created with.
		/// </summary>
		public static VWProtokollPositionenItem Create(IEntityAdapter adapter, int protokollnummer, int protokollKopfPosNummer, int protokollBelPosNr, short mandant) {
			return new VWProtokollPositionenItem(protokollnummer, protokollKopfPosNummer, protokollBelPosNr, mandant) { Adapter = adapter };
		}
		public static VWProtokollPositionenItem Fetch(IEntityAdapter adapter, int protokollnummer, int protokollKopfPosNummer, int protokollBelPosNr, short mandant) {
			return Fetch(adapter, protokollnummer, protokollKopfPosNummer, protokollBelPosNr, mandant, false);
		}

		/// <summary>
		/// All four key fields go in as clause parameters, so the query addresses one row. The
		/// uncommittedSnapshot flag is copied onto the parameter list unchanged, and what it does
		/// is left to the adapter.
		/// </summary>
		public static VWProtokollPositionenItem Fetch(IEntityAdapter adapter, int protokollnummer, int protokollKopfPosNummer, int protokollBelPosNr, short mandant, bool uncommittedSnapshot) { 
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
	
		    parameters.AddClauseParameter(ProtokollnummerFieldID, protokollnummer);
		    parameters.AddClauseParameter(ProtokollKopfPosNummerFieldID, protokollKopfPosNummer);
		    parameters.AddClauseParameter(ProtokollBelPosNrFieldID, protokollBelPosNr);
		    parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		public static VWProtokollPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<VWProtokollPositionenItem>(parameters);
		}
		
		/// <summary>
		/// Builds a key-only item with no adapter and passes it to adapter.TryDelete. Only the
		/// result's IsSucceeded flag is returned, so callers see true or false and nothing else
		/// from the result.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int protokollnummer, int protokollKopfPosNummer, int protokollBelPosNr, short mandant) {
			var entity = new VWProtokollPositionenItem(protokollnummer, protokollKopfPosNummer, protokollBelPosNr, mandant);
			return adapter.TryDelete(entity).IsSucceeded;
		}

        /// <summary>
        /// This item declares no related child sets, so there is no key to copy into children and
        /// the override is empty.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }

	}
	#endregion
	
	#region VWProtokollPositionenSet
	/// <summary>
	/// Holds VWProtokollPositionenItem rows. Its Fetch overloads filter by Mandant alone or by
	/// three of the four key fields.
	/// </summary>
	[Serializable]
	public class VWProtokollPositionenSet : EntitySet<VWProtokollPositionenItem> {
	
	    public VWProtokollPositionenSet() { }

		public override Type EntityType {
			get { return typeof(VWProtokollPositionenItem); }
		}

		public static VWProtokollPositionenSet Fetch(IEntityAdapter adapter, short mandant) {
			return Fetch(adapter, mandant, false);
		}

		public static VWProtokollPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) { 
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
	
			// This literal has the same text as VWProtokollPositionenItem.MandantFieldID but is
			// not bound to that constant.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		
		public static VWProtokollPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<VWProtokollPositionenSet>(parameters);
		}
		// Find item (custom key)

		public VWProtokollPositionenItem FindItem(int protokollnummer, int protokollKopfPosNummer, int protokollBelPosNr, short mandant) {
			// Combines equality tests on all four key fields into one predicate and returns
			// FindFirst's result for it. The names are literals that must match the item's field
			// IDs, and the values keep the item's property types, for example short for Mandant.
			var parameters = new PredicatePropertyCollection();
			parameters.AddEquals("Protokollnummer", protokollnummer);
			parameters.AddEquals("ProtokollKopfPosNummer", protokollKopfPosNummer);
			parameters.AddEquals("ProtokollBelPosNr", protokollBelPosNr);
			parameters.AddEquals("Mandant", mandant);
			return FindFirst(parameters);
		}
		
		/// <summary>
		/// Filters on Protokollnummer, ProtokollKopfPosNummer and Mandant but not
		/// ProtokollBelPosNr. For example, with arguments 5, 2 and 1 the set holds every row
		/// carrying those three values, whatever its ProtokollBelPosNr. Unlike the Mandant
		/// overload, this one has no variant that defaults uncommittedSnapshot to false.
		/// </summary>
		public static VWProtokollPositionenSet Fetch(IEntityAdapter adapter, int protokollnummer, int protokollKopfPosNummer, short mandant, bool uncommittedSnapshot) { 
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
	
		    parameters.AddClauseParameter("Protokollnummer", protokollnummer);
		    parameters.AddClauseParameter("ProtokollKopfPosNummer", protokollKopfPosNummer);
		    parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
	}
	#endregion
}
#pragma warning restore 1591
