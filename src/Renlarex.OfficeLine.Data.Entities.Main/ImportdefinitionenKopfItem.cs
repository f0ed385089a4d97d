/*
 * Wraps one header row of an import definition, keyed by the pair Definitionstyp and
 * Importdefinition, with typed properties that read through the base EntityItem getters and write
 * through its field indexer. The two-argument constructor sets both key fields, and Create, the
 * keyed Fetch and Delete all go either through it or through clause parameters on the same two
 * fields. The Fetch overloads chain down to one that passes a QueryParameterList to
 * IEntityAdapter.Fetch, while Delete hands a key-only item to TryDelete.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class ImportdefinitionenKopfItem : EntityItem {

		public const string DefinitionstypFieldID = "Definitionstyp";
		public const string ImportdefinitionFieldID = "Importdefinition";
		public const string SpaltentitelFieldID = "Spaltentitel";
		public const string SpaltentrennzeichenFieldID = "Spaltentrennzeichen";
		public const string TextbegrenzungszeichenFieldID = "Textbegrenzungszeichen";
		public const string DezimaltrennzeichenFieldID = "Dezimaltrennzeichen";
		public const string FormatFieldID = "Format";
		public const string Oem2AnsiFieldID = "Oem2Ansi";
		public const string TimestampFieldID = "Timestamp";

		public ImportdefinitionenKopfItem() {
		}

		/// <summary>
		/// Sets only the two key fields; the other columns are not touched.
		/// </summary>
		public ImportdefinitionenKopfItem(Int16 definitionstyp, string importdefinition) {
			this.Definitionstyp = definitionstyp;
			this.Importdefinition = importdefinition;
		}

		public ImportdefinitionenKopfItem(ImportdefinitionenKopfItem source) {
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

		/// <summary>
		/// Part of the key, so it reads through GetString, unlike the text columns below, which use
		/// GetNullableString.
		/// </summary>
		public string Importdefinition {
			get {
				return GetString(ImportdefinitionFieldID);
			}
			set {
				this[ImportdefinitionFieldID] = value;
			}
		}

		/// <summary>
		/// Int16 flag: true is written as -1 and false as 0, while reading through
		/// Convert.ToBoolean treats any non-zero value as true.
		/// </summary>
		public bool Spaltentitel {
			get {
				return System.Convert.ToBoolean(GetInt16(SpaltentitelFieldID));
			}
			set
			{
				if ( value )
					this[SpaltentitelFieldID] = (Int16)(-1);
				else
                    this[SpaltentitelFieldID] = (Int16)0;
					
			}
		}

		/// <summary>
		/// Nullable Int32 column; SpaltentrennzeichenValue reads the same column through GetInt32
		/// for callers that want a plain int.
		/// </summary>
		public Nullable<Int32> Spaltentrennzeichen {
			get {
				return GetNullableInt32(SpaltentrennzeichenFieldID);
			}
			set {
				this[SpaltentrennzeichenFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int32 SpaltentrennzeichenValue {
			get {
				return GetInt32(SpaltentrennzeichenFieldID);
			}
		}

		public string Textbegrenzungszeichen {
			get {
				return GetNullableString(TextbegrenzungszeichenFieldID);
			}
			set {
				this[TextbegrenzungszeichenFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string TextbegrenzungszeichenValue {
			get {
				return GetString(TextbegrenzungszeichenFieldID);
			}
		}

		public string Dezimaltrennzeichen {
			get {
				return GetNullableString(DezimaltrennzeichenFieldID);
			}
			set {
				this[DezimaltrennzeichenFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string DezimaltrennzeichenValue {
			get {
				return GetString(DezimaltrennzeichenFieldID);
			}
		}

		public Nullable<Int16> Format {
			get {
				return GetNullableInt16(FormatFieldID);
			}
			set {
				this[FormatFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 FormatValue {
			get {
				return GetInt16(FormatFieldID);
			}
		}

		/// <summary>
		/// Same -1/0 storage as Spaltentitel; a stored 1 still reads true but becomes -1 once the
		/// property is assigned true.
		/// </summary>
		public bool Oem2Ansi {
			get {
				return System.Convert.ToBoolean(GetInt16(Oem2AnsiFieldID));
			}
			set
			{
				if ( value )
					this[Oem2AnsiFieldID] = (Int16)(-1);
				else
                    this[Oem2AnsiFieldID] = (Int16)0;
					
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
				return typeof(ImportdefinitionenKopfItem);
			}
		}

		/// <summary>
		/// Constructs the item with its composite key and attaches the adapter; no adapter method
		/// is called here.
		/// </summary>
		public static ImportdefinitionenKopfItem Create(IEntityAdapter adapter, Int16 definitionstyp, string importdefinition) {
			ImportdefinitionenKopfItem item = new ImportdefinitionenKopfItem(definitionstyp, importdefinition);
			item.Adapter = adapter;
			return item;
		}

		public static ImportdefinitionenKopfItem Fetch(IEntityAdapter adapter, Int16 definitionstyp, string importdefinition) {
			return Fetch(adapter, definitionstyp, importdefinition, false);
		}

		/// <summary>
		/// Adds one clause per key field, Definitionstyp first and Importdefinition second, to a
		/// parameter list whose UncommittedSnapshot comes from the caller; the two-key overload
		/// always passes false.
		/// </summary>
		public static ImportdefinitionenKopfItem Fetch(IEntityAdapter adapter, Int16 definitionstyp, string importdefinition, bool uncommittedSnapshot) {

			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(DefinitionstypFieldID, definitionstyp);
			parameters.AddClauseParameter(ImportdefinitionFieldID, importdefinition);
			return Fetch(adapter, parameters);
		}

		public static ImportdefinitionenKopfItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<ImportdefinitionenKopfItem>(parameters);
		}

		/// <summary>
		/// The item carries only the two key fields and no Timestamp; the return value is the
		/// IsSucceeded flag of the TryDelete result.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int16 definitionstyp, string importdefinition) {

			ImportdefinitionenKopfItem item = new ImportdefinitionenKopfItem(definitionstyp, importdefinition);

			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Empty override, so no dependent data is updated for a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

	}

}
