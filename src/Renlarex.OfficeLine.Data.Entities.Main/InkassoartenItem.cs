/*
 * Wraps one row keyed by the string Inkassoart, with one text column, five flag columns held as
 * Int16 and a Timestamp. All of them are read through the base EntityItem getters and written
 * through its field indexer. Create, Fetch and Delete take the key string: Create and Delete build
 * the item through the one-argument constructor, and the Fetch overloads end in a single
 * IEntityAdapter.Fetch call with a clause on Inkassoart.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class InkassoartenItem : EntityItem {

		public const string InkassoartFieldID = "Inkassoart";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string MahnwesenFieldID = "Mahnwesen";
		public const string ZahlungsverkehrFieldID = "Zahlungsverkehr";
		public const string AusweisZKDFieldID = "AusweisZKD";
		public const string KreditkarteFieldID = "Kreditkarte";
		public const string WebFieldID = "Web";
		public const string TimestampFieldID = "Timestamp";

		public InkassoartenItem() {
		}

		public InkassoartenItem(string inkassoart) {
			this.Inkassoart = inkassoart;
		}

		public InkassoartenItem(InkassoartenItem source) {
			Clone(source);
		}

		/// <summary>
		/// Key field, read through GetString; Bezeichnung below is the only text column with a
		/// nullable reader.
		/// </summary>
		public string Inkassoart {
			get {
				return GetString(InkassoartFieldID);
			}
			set {
				this[InkassoartFieldID] = value;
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
		/// Mahnwesen and the four flags after it share one rule: true is stored as Int16 -1 and
		/// false as 0, and Convert.ToBoolean reads any non-zero value as true, so a stored 1 reads
		/// true.
		/// </summary>
		public bool Mahnwesen {
			get {
				return System.Convert.ToBoolean(GetInt16(MahnwesenFieldID));
			}
			set
			{
				if ( value )
					this[MahnwesenFieldID] = (Int16)(-1);
				else
                    this[MahnwesenFieldID] = (Int16)0;
					
			}
		}

		public bool Zahlungsverkehr {
			get {
				return System.Convert.ToBoolean(GetInt16(ZahlungsverkehrFieldID));
			}
			set
			{
				if ( value )
					this[ZahlungsverkehrFieldID] = (Int16)(-1);
				else
                    this[ZahlungsverkehrFieldID] = (Int16)0;
					
			}
		}

		public bool AusweisZKD {
			get {
				return System.Convert.ToBoolean(GetInt16(AusweisZKDFieldID));
			}
			set
			{
				if ( value )
					this[AusweisZKDFieldID] = (Int16)(-1);
				else
                    this[AusweisZKDFieldID] = (Int16)0;
					
			}
		}

		public bool Kreditkarte {
			get {
				return System.Convert.ToBoolean(GetInt16(KreditkarteFieldID));
			}
			set
			{
				if ( value )
					this[KreditkarteFieldID] = (Int16)(-1);
				else
                    this[KreditkarteFieldID] = (Int16)0;
					
			}
		}

		public bool Web {
			get {
				return System.Convert.ToBoolean(GetInt16(WebFieldID));
			}
			set
			{
				if ( value )
					this[WebFieldID] = (Int16)(-1);
				else
                    this[WebFieldID] = (Int16)0;
					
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
				return typeof(InkassoartenItem);
			}
		}

		/// <summary>
		/// Builds the item with its key and attaches the adapter; no adapter method is called here.
		/// </summary>
		public static InkassoartenItem Create(IEntityAdapter adapter, string inkassoart) {
			InkassoartenItem item = new InkassoartenItem(inkassoart);
			item.Adapter = adapter;
			return item;
		}

		public static InkassoartenItem Fetch(IEntityAdapter adapter, string inkassoart) {
			return Fetch(adapter, inkassoart, false);
		}

		/// <summary>
		/// Adds one clause on Inkassoart and sets the caller's UncommittedSnapshot; the single-key
		/// overload passes false.
		/// </summary>
		public static InkassoartenItem Fetch(IEntityAdapter adapter, string inkassoart, bool uncommittedSnapshot) {

			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(InkassoartFieldID, inkassoart);
			return Fetch(adapter, parameters);
		}

		public static InkassoartenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<InkassoartenItem>(parameters);
		}

		/// <summary>
		/// Only the key is set on the item handed to TryDelete, and only its IsSucceeded flag is
		/// returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string inkassoart) {

			InkassoartenItem item = new InkassoartenItem(inkassoart);

			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Empty override: no dependent data is updated for a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

	}

}
