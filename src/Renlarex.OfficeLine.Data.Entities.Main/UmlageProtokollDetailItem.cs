/*
 * Holds one detail row with Konto and Gegenkonto fields and their names, a Betrag, a Periode, an
 * Art and a source period, linked to a ProtID and a SchrittID. Unlike the other items it has a
 * single int key, ID, and no key constructor. As a result, Create returns an empty item and Delete
 * sets ID on a blank one. Fetch and Delete address the row by ID alone, without Mandant.
 */
using System;
using System.Data.Common;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main {
// Strongly typed item class for the DataSet 'UmlageProtokollDetailItem'.

	[Serializable()]
	public class UmlageProtokollDetailItem : EntityItem {
		public const string IDFieldID = "ID";
		public const string ProtIDFieldID = "ProtID";
		public const string MandantFieldID = "Mandant";
		public const string SchrittIDFieldID = "SchrittID";
		public const string KontoFieldID = "Konto";
		public const string KontoBezeichnungFieldID = "KontoBezeichnung";
		public const string GegenkontoFieldID = "Gegenkonto";
		public const string GegenkontoBezeichnungFieldID = "GegenkontoBezeichnung";
		public const string BetragFieldID = "Betrag";
		public const string PeriodeFieldID = "Periode";
		public const string ArtFieldID = "Art";
		public const string PeriodeQuelleFieldID = "PeriodeQuelle";
		public const string TimestampFieldID = "Timestamp";
		public UmlageProtokollDetailItem() {
		}

		/// <summary>
		/// Copies every field, including ID, so the copy carries the source's key.
		/// </summary>
		public UmlageProtokollDetailItem(UmlageProtokollDetailItem source) {
			base.Clone(source);
		}
		/// <summary>
		/// The only key field; Fetch and Delete use it on its own.
		/// </summary>
		public int ID {
			get { return this.GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		
		public short ProtID {
			get { return this.GetInt16(ProtIDFieldID); }
			set { this[ProtIDFieldID] = value; }
		}
		
		/// <summary>
		/// Mandant is nullable here, while the other items make it a required short; MandantValue
		/// reads the same field through GetInt16.
		/// </summary>
		public short? Mandant {
			get { return this.GetNullableInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short MandantValue {
			get { return this.GetInt16(MandantFieldID);}
		}
		public short SchrittID {
			get { return this.GetInt16(SchrittIDFieldID); }
			set { this[SchrittIDFieldID] = value; }
		}
		
		/// <summary>
		/// Konto is required, while the three name and counter-account fields below are optional
		/// and each has a hidden ...Value twin.
		/// </summary>
		public string Konto {
			get { return this.GetString(KontoFieldID); }
			set { this[KontoFieldID] = value; }
		}
		
		public string KontoBezeichnung {
			get { return (string) this.GetNullableString(KontoBezeichnungFieldID); }
			set { this[KontoBezeichnungFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KontoBezeichnungValue {
			get { return this.GetString(KontoBezeichnungFieldID); }
		}
		public string Gegenkonto {
			get { return (string) this.GetNullableString(GegenkontoFieldID); }
			set { this[GegenkontoFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string GegenkontoValue {
			get { return this.GetString(GegenkontoFieldID); }
		}
		public string GegenkontoBezeichnung {
			get { return (string) this.GetNullableString(GegenkontoBezeichnungFieldID); }
			set { this[GegenkontoBezeichnungFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string GegenkontoBezeichnungValue {
			get { return this.GetString(GegenkontoBezeichnungFieldID); }
		}
		/// <summary>
		/// A required decimal read through GetDecimal.
		/// </summary>
		public decimal Betrag {
			get { return this.GetDecimal(BetragFieldID); }
			set { this[BetragFieldID] = value;}
		}
		public int Periode {
			get { return this.GetInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}
		
		/// <summary>
		/// A plain int; this code gives no meaning to its values.
		/// </summary>
		public int Art {
			get { return this.GetInt32(ArtFieldID); }
			set { this[ArtFieldID] = value; }
		}
		
		/// <summary>
		/// An optional period, with a hidden PeriodeQuelleValue twin.
		/// </summary>
		public int? PeriodeQuelle {
			get { return this.GetNullableInt32(PeriodeQuelleFieldID); }
			set { this[PeriodeQuelleFieldID] = value; }
		}
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int PeriodeQuelleValue {
			get { return this.GetInt32(PeriodeQuelleFieldID); }
		}
		[HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
		public byte[] Timestamp {
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value;}
		}
		public override Type EntityType {
			get { return typeof(UmlageProtokollDetailItem);}
		}
		/// <summary>
		/// Takes no key argument; the item comes back with only its adapter set.
		/// </summary>
		public static UmlageProtokollDetailItem Create( IEntityAdapter adapter) {
			UmlageProtokollDetailItem newItem = new UmlageProtokollDetailItem();
			newItem.Adapter = adapter;
			return newItem;
		}
		/// <summary>
		/// Defaults uncommittedSnapshot to false.
		/// </summary>
		public static UmlageProtokollDetailItem Fetch( IEntityAdapter adapter, int iD) {
			return Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Only ID becomes a clause parameter; for example, iD 42 gives the single clause ID = 42.
		/// </summary>
		public static UmlageProtokollDetailItem Fetch( IEntityAdapter adapter, int iD, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IDFieldID, (object) iD);
			return Fetch(adapter, parameters);
		}
		public static UmlageProtokollDetailItem Fetch( IEntityAdapter adapter, QueryParameterList parameters) {
			return (UmlageProtokollDetailItem) adapter.Fetch<UmlageProtokollDetailItem>(parameters);
		}		
		/// <summary>
		/// With no key constructor available, ID is assigned after construction; the result is the
		/// IsSucceeded flag from TryDelete.
		/// </summary>
		public static bool Delete( IEntityAdapter adapter, int iD ) {
			UmlageProtokollDetailItem tmpItem = new UmlageProtokollDetailItem();
			tmpItem.ID = iD;
			var res = adapter.TryDelete(tmpItem);
			return res.IsSucceeded;
		}
		
		/// <summary>
		/// Empty: no child entity takes values from this item.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity ) {
		}
	}
}
