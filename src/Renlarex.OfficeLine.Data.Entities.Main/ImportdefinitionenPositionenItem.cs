/*
 * Wraps one column entry of an import definition, keyed by Definitionstyp, Importdefinition and
 * Spalte; the first two key fields carry the same names as those of ImportdefinitionenKopfItem,
 * and Spalte adds the column position. Typed properties read through the base EntityItem getters
 * and write through its field indexer under the FieldID constants. Create, the keyed Fetch and
 * Delete all use the three-part key, and the Fetch overloads end in one call to
 * IEntityAdapter.Fetch with a QueryParameterList. The three flag columns are written as Int16 -1
 * or 0.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class ImportdefinitionenPositionenItem : EntityItem {

		public const string DefinitionstypFieldID = "Definitionstyp";
		public const string ImportdefinitionFieldID = "Importdefinition";
		public const string SpalteFieldID = "Spalte";
		public const string FeldnameFieldID = "Feldname";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string DatentypFieldID = "Datentyp";
		public const string LaengeFieldID = "Laenge";
		public const string PflichtfeldFieldID = "Pflichtfeld";
		public const string IdentifikationRessourcenFieldID = "IdentifikationRessourcen";
		public const string IdentifikationArtikelFieldID = "IdentifikationArtikel";
		public const string TimestampFieldID = "Timestamp";

		public ImportdefinitionenPositionenItem() {
		}

		/// <summary>
		/// Sets all three key fields; the remaining columns are left untouched until assigned.
		/// </summary>
		public ImportdefinitionenPositionenItem(Int16 definitionstyp, string importdefinition, Int16 spalte) {
			this.Definitionstyp = definitionstyp;
			this.Importdefinition = importdefinition;
			this.Spalte = spalte;
		}

		public ImportdefinitionenPositionenItem(ImportdefinitionenPositionenItem source) {
			Clone(source);
		}

		public Int16 Definitionstyp {
			get {
				return GetInt16(DefinitionstypFieldID);
			}
			set {
				this[DefinitionstypFieldID] = value;
			}
		}

		public string Importdefinition {
			get {
				return GetString(ImportdefinitionFieldID);
			}
			set {
				this[ImportdefinitionFieldID] = value;
			}
		}

		/// <summary>
		/// Third key field, read through GetInt16 with no nullable variant, unlike Datentyp and
		/// Laenge.
		/// </summary>
		public Int16 Spalte {
			get {
				return GetInt16(SpalteFieldID);
			}
			set {
				this[SpalteFieldID] = value;
			}
		}

		public string Feldname {
			get {
				return GetNullableString(FeldnameFieldID);
			}
			set {
				this[FeldnameFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string FeldnameValue {
			get {
				return GetString(FeldnameFieldID);
			}
		}

		public string Bezeichnung {
			get {
				return GetNullableString(BezeichnungFieldID);
			}
			set {
				this[BezeichnungFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string BezeichnungValue {
			get {
				return GetString(BezeichnungFieldID);
			}
		}

		/// <summary>
		/// Nullable Int16 column paired with DatentypValue, which reads the same column through
		/// GetInt16 and is hidden from data binding and property grids.
		/// </summary>
		public Nullable<Int16> Datentyp {
			get {
				return GetNullableInt16(DatentypFieldID);
			}
			set {
				this[DatentypFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 DatentypValue {
			get {
				return GetInt16(DatentypFieldID);
			}
		}

		public Nullable<Int16> Laenge {
			get {
				return GetNullableInt16(LaengeFieldID);
			}
			set {
				this[LaengeFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 LaengeValue {
			get {
				return GetInt16(LaengeFieldID);
			}
		}

		/// <summary>
		/// Flag stored as Int16: true writes -1, false writes 0, and reading with Convert.ToBoolean
		/// turns any non-zero value into true. IdentifikationRessourcen and IdentifikationArtikel
		/// below follow the same rule.
		/// </summary>
		public bool Pflichtfeld {
			get {
				return System.Convert.ToBoolean(GetInt16(PflichtfeldFieldID));
			}
			set
			{
				if ( value )
					this[PflichtfeldFieldID] = (Int16)(-1);
				else
                    this[PflichtfeldFieldID] = (Int16)0;
					
			}
		}

		public bool IdentifikationRessourcen {
			get {
				return System.Convert.ToBoolean(GetInt16(IdentifikationRessourcenFieldID));
			}
			set
			{
				if ( value )
					this[IdentifikationRessourcenFieldID] = (Int16)(-1);
				else
                    this[IdentifikationRessourcenFieldID] = (Int16)0;
					
			}
		}

		public bool IdentifikationArtikel {
			get {
				return System.Convert.ToBoolean(GetInt16(IdentifikationArtikelFieldID));
			}
			set
			{
				if ( value )
					this[IdentifikationArtikelFieldID] = (Int16)(-1);
				else
                    this[IdentifikationArtikelFieldID] = (Int16)0;
					
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get {
				return GetBytes(TimestampFieldID);
			}
			set {
				this[TimestampFieldID] = value;
			}
		}

		public override Type EntityType {
			get {
				return typeof(ImportdefinitionenPositionenItem);
			}
		}

		/// <summary>
		/// Builds the item from its three key values and attaches the adapter; no adapter method is
		/// called here.
		/// </summary>
		public static ImportdefinitionenPositionenItem Create(IEntityAdapter adapter, Int16 definitionstyp, string importdefinition, Int16 spalte) {
			ImportdefinitionenPositionenItem item = new ImportdefinitionenPositionenItem(definitionstyp, importdefinition, spalte);
			item.Adapter = adapter;
			return item;
		}

		public static ImportdefinitionenPositionenItem Fetch(IEntityAdapter adapter, Int16 definitionstyp, string importdefinition, Int16 spalte) {
			return Fetch(adapter, definitionstyp, importdefinition, spalte, false);
		}

		/// <summary>
		/// Example: Fetch(adapter, 1, "X", 3) arrives with uncommittedSnapshot false and yields
		/// three clauses in order, Definitionstyp = 1, Importdefinition = "X" and Spalte = 3,
		/// before the last overload calls adapter.Fetch.
		/// </summary>
		public static ImportdefinitionenPositionenItem Fetch(IEntityAdapter adapter, Int16 definitionstyp, string importdefinition, Int16 spalte, bool uncommittedSnapshot) {

			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(DefinitionstypFieldID, definitionstyp);
			parameters.AddClauseParameter(ImportdefinitionFieldID, importdefinition);
			parameters.AddClauseParameter(SpalteFieldID, spalte);
			return Fetch(adapter, parameters);
		}

		public static ImportdefinitionenPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<ImportdefinitionenPositionenItem>(parameters);
		}

		/// <summary>
		/// Deletes through a key-only item without Timestamp and returns just the IsSucceeded flag
		/// of TryDelete's result, so callers see only a bool.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int16 definitionstyp, string importdefinition, Int16 spalte) {

			ImportdefinitionenPositionenItem item = new ImportdefinitionenPositionenItem(definitionstyp, importdefinition, spalte);

			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Empty override: no dependent data is updated for a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

	}

}
