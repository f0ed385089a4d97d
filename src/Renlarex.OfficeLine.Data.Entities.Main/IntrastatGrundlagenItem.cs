/*
 * Wraps one row keyed by the pair Mandant and ID, both Int16, with two nullable text columns and a
 * Timestamp, read through the base EntityItem getters and written through its field indexer.
 * Create and Delete build the item through the two-key constructor, while Fetch adds one clause
 * per key field before calling IEntityAdapter.Fetch.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class IntrastatGrundlagenItem : EntityItem {

		public const string MandantFieldID = "Mandant";
		public const string IDFieldID = "ID";
		public const string NameFieldID = "Name";
		public const string LangtextFieldID = "Langtext";
		public const string TimestampFieldID = "Timestamp";

		public IntrastatGrundlagenItem() {
		}

		public IntrastatGrundlagenItem(Int16 mandant, Int16 iD) {
			this.Mandant = mandant;
			this.ID = iD;
		}

		public IntrastatGrundlagenItem(IntrastatGrundlagenItem source) {
			Clone(source);
		}

		public Int16 Mandant {
			get {
				return GetInt16(MandantFieldID);
			}
			set {
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Int16 here, unlike the Int32 ID of ImportdefinitionenItem, so key values above 32767 do
		/// not fit.
		/// </summary>
		public Int16 ID {
			get {
				return GetInt16(IDFieldID);
			}
			set {
				this[IDFieldID] = value;
			}
		}

		public string Name {
			get {
				return GetNullableString(NameFieldID);
			}
			set {
				this[NameFieldID] = value;
			}
		}

		/// <summary>
		/// Same column as Name, but read through GetString and hidden from data binding and
		/// property grids; LangtextValue below pairs with Langtext in the same way.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string NameValue {
			get {
				return GetString(NameFieldID);
			}
		}

		public string Langtext {
			get {
				return GetNullableString(LangtextFieldID);
			}
			set {
				this[LangtextFieldID] = value;
			}
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string LangtextValue {
			get {
				return GetString(LangtextFieldID);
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
				return typeof(IntrastatGrundlagenItem);
			}
		}

		public static IntrastatGrundlagenItem Create(IEntityAdapter adapter, Int16 mandant, Int16 iD) {
			IntrastatGrundlagenItem item = new IntrastatGrundlagenItem(mandant, iD);
			item.Adapter = adapter;
			return item;
		}

		public static IntrastatGrundlagenItem Fetch(IEntityAdapter adapter, Int16 mandant, Int16 iD) {
			return Fetch(adapter, mandant, iD, false);
		}

		/// <summary>
		/// Example: Fetch(adapter, 1, 5) reaches here with uncommittedSnapshot false and adds the
		/// clauses Mandant = 1 and ID = 5, in that order.
		/// </summary>
		public static IntrastatGrundlagenItem Fetch(IEntityAdapter adapter, Int16 mandant, Int16 iD, bool uncommittedSnapshot) {

			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}

		public static IntrastatGrundlagenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<IntrastatGrundlagenItem>(parameters);
		}

		/// <summary>
		/// Key-only item with no Timestamp; returns just TryDelete's IsSucceeded flag.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int16 mandant, Int16 iD) {

			IntrastatGrundlagenItem item = new IntrastatGrundlagenItem(mandant, iD);

			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Empty override: no dependent data is updated for a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

	}

}
