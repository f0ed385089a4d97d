/*
 * Wraps one row of import definitions keyed by an Int32 ID, exposing each column as a typed
 * property that reads through the base EntityItem getters and writes through its field indexer
 * under the matching FieldID constant. Static Create, Fetch and Delete tie an instance to an
 * IEntityAdapter. The Fetch overloads funnel into one call that hands a QueryParameterList to the
 * adapter, and Delete builds a key-only item for the adapter's TryDelete. Flag columns are held as
 * Int16 values, not as bool.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class ImportdefinitionenItem : EntityItem {

		/// <summary>
		/// Column names used as keys for the field indexer and the typed getters; the ID value is
		/// also the only clause parameter in the keyed Fetch and the only field Delete sets.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string ImportdefinitionFieldID = "Importdefinition";
		public const string ArtFieldID = "Art";
		public const string FormatFieldID = "Format";
		public const string DateiFieldID = "Datei";
		public const string TabelleFieldID = "Tabelle";
		public const string FeldnamenFieldID = "Feldnamen";
		public const string ZelleVonFieldID = "ZelleVon";
		public const string ZelleBisFieldID = "ZelleBis";
		public const string TimestampFieldID = "Timestamp";

		public ImportdefinitionenItem() {
		}

		public ImportdefinitionenItem(ImportdefinitionenItem source) {
			Clone(source);
		}

		public int ID {
			get {
				return GetInt32(IDFieldID);
			}
			set {
				this[IDFieldID] = value;
			}
		}

		public string Importdefinition {
			get {
				return GetNullableString(ImportdefinitionFieldID);
			}
			set {
				this[ImportdefinitionFieldID] = value;
			}
		}

		/// <summary>
		/// Reads the same column as Importdefinition, but through GetString rather than
		/// GetNullableString, and is hidden from data binding and property grids; it has no setter.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string ImportdefinitionValue {
			get {
				return GetString(ImportdefinitionFieldID);
			}
		}

		public Nullable<Int16> Art {
			get {
				return GetNullableInt16(ArtFieldID);
			}
			set {
				this[ArtFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 ArtValue {
			get {
				return GetInt16(ArtFieldID);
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

		public string Datei {
			get {
				return GetNullableString(DateiFieldID);
			}
			set {
				this[DateiFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string DateiValue {
			get {
				return GetString(DateiFieldID);
			}
		}

		public string Tabelle {
			get {
				return GetNullableString(TabelleFieldID);
			}
			set {
				this[TabelleFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string TabelleValue {
			get {
				return GetString(TabelleFieldID);
			}
		}

		/// <summary>
		/// Stored as Int16: setting true writes -1 and false writes 0. Reading uses
		/// Convert.ToBoolean, so any non-zero value reads true; for example, a stored 1 reads true
		/// and is written back as -1 once the property is assigned true.
		/// </summary>
		public bool Feldnamen {
			get {
				return System.Convert.ToBoolean(GetInt16(FeldnamenFieldID));
			}
			set
			{
				if ( value )
					this[FeldnamenFieldID] = (Int16)(-1);
				else
                    this[FeldnamenFieldID] = (Int16)0;
					
			}
		}

		public string ZelleVon {
			get {
				return GetNullableString(ZelleVonFieldID);
			}
			set {
				this[ZelleVonFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string ZelleVonValue {
			get {
				return GetString(ZelleVonFieldID);
			}
		}

		public string ZelleBis {
			get {
				return GetNullableString(ZelleBisFieldID);
			}
			set {
				this[ZelleBisFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string ZelleBisValue {
			get {
				return GetString(ZelleBisFieldID);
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
				return typeof(ImportdefinitionenItem);
			}
		}

		/// <summary>
		/// Only builds an empty item and attaches the adapter; no key is set and no adapter method
		/// is called here.
		/// </summary>
		public static ImportdefinitionenItem Create(IEntityAdapter adapter) {
			ImportdefinitionenItem item = new ImportdefinitionenItem();
			item.Adapter = adapter;
			return item;
		}

		public static ImportdefinitionenItem Fetch(IEntityAdapter adapter, int iD) {
			return Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Example: Fetch(adapter, 7) arrives here with uncommittedSnapshot false, producing a
		/// parameter list with UncommittedSnapshot false and one clause ID = 7, which the last
		/// overload passes to adapter.Fetch.
		/// </summary>
		public static ImportdefinitionenItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot) {

			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}

		public static ImportdefinitionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<ImportdefinitionenItem>(parameters);
		}

		/// <summary>
		/// Builds a throwaway item with only ID set, so Timestamp and the other columns stay unset,
		/// and returns just the IsSucceeded flag of the adapter's TryDelete result.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int iD) {

			ImportdefinitionenItem item = new ImportdefinitionenItem();
			item.ID = iD;

			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Left empty, so this entity updates no dependent data for a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

	}

}
