/*
 * Represents one cost-journal row as fields kept in the EntityItem base storage, each addressed by
 * one of the constant string keys. The field list matches KostenjournalBGItem with one extra
 * field, SDivID. Most fields come as a nullable property with a setter plus a read-only ...Value
 * twin hidden from binding. Create gives a new item its adapter. The Fetch overloads all end in
 * adapter.Fetch<KostenjournalItem>, and Delete passes a stub item that carries only ID to
 * adapter.TryDelete.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Serialization;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class KostenjournalItem : EntityItem
	{
		/// <summary>
		/// Field-name keys used by the indexer, the Get... helpers and the query clauses, including
		/// those in KostenjournalSet. The value, not the constant's name, decides which stored
		/// field is read or written.
		/// </summary>
		public const string IDFieldID  	= "ID";
		public const string TanFieldID  	= "Tan";
		public const string MandantFieldID  	= "Mandant";
		public const string JournalFieldID  	= "Journal";
		public const string PeriodeFieldID  	= "Periode";
		public const string KstStelleFieldID  	= "KstStelle";
		public const string KstTraegerFieldID  	= "KstTraeger";
		public const string SaKtoFieldID  	= "SaKto";
		public const string AnlagenbuchungFieldID  	= "Anlagenbuchung";
		public const string AnlageFieldID  	= "Anlage";
		public const string BuchungsdatumFieldID  	= "Buchungsdatum";
		public const string BuchungstextFieldID  	= "Buchungstext";
		public const string BuchungsmemoFieldID  	= "Buchungsmemo";
		public const string BelegdatumFieldID  	= "Belegdatum";
		public const string BelegnummerFieldID  	= "Belegnummer";
		public const string SollFieldID  	= "Soll";
		public const string HabenFieldID  	= "Haben";
		public const string SaldovortragFieldID  	= "Saldovortrag";
		public const string UmlageFieldID  	= "Umlage";
		public const string SDivIDFieldID  	= "SDivID";
		public const string TimestampFieldID  	= "Timestamp";

		public KostenjournalItem()
			: base()
		{
		}

		/// <summary>
		/// Copy constructor. After the base constructor runs, Clone(source) fills this item from
		/// the given source.
		/// </summary>
		public KostenjournalItem(KostenjournalItem source)
			: base()
		{
			Clone(source);

		}

		#region Properties
		
		/// <summary>
		/// Key of the row, used by Fetch, Delete and KostenjournalSet.FindItem. The Convert.ToInt32
		/// in the setter leaves an int unchanged.
		/// </summary>
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = Convert.ToInt32(value); }
		}

		/// <summary>
		/// Getter returns null for an unset field. The setter stores the nullable value as given,
		/// so null is stored as null.
		/// </summary>
		public Int32? Tan
		{
			get { return GetNullableInt32(TanFieldID); }
			set { this[TanFieldID] = value; }
		}
		/// <summary>
		/// Hidden, read-only Int32 view of the same Tan field. Its result for a null field depends
		/// on GetInt32.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public Int32 TanValue
		{
			get { return GetInt32(TanFieldID); }
		}

		public Int16? Mandant
		{
			get { return GetNullableInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public Int16 MandantValue
		{
			get { return GetInt16(MandantFieldID); }
		}

		public Int16? Journal
		{
			get { return GetNullableInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public Int16 JournalValue
		{
			get { return GetInt16(JournalFieldID); }
		}

		public Int32? Periode
		{
			get { return GetNullableInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public Int32 PeriodeValue
		{
			get { return GetInt32(PeriodeFieldID); }
		}

		/// <summary>
		/// Convert.ToString on a string returns it unchanged, including null, so these string
		/// setters store exactly what they receive.
		/// </summary>
		public String KstStelle
		{
			get { return GetNullableString(KstStelleFieldID); }
			set { this[KstStelleFieldID] = Convert.ToString(value); }
		}
		/// <summary>
		/// Same field as KstStelle, read through GetString instead of GetNullableString. Any
		/// difference appears only when the field has no value.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public String KstStelleValue
		{
			get { return GetString(KstStelleFieldID); }
		}

		public String KstTraeger
		{
			get { return GetNullableString(KstTraegerFieldID); }
			set { this[KstTraegerFieldID] = Convert.ToString(value); }
		}
		[HiddenForDataBinding, Browsable(false)]
		public String KstTraegerValue
		{
			get { return GetString(KstTraegerFieldID); }
		}

		public String SaKto
		{
			get { return GetNullableString(SaKtoFieldID); }
			set { this[SaKtoFieldID] = Convert.ToString(value); }
		}
		[HiddenForDataBinding, Browsable(false)]
		public String SaKtoValue
		{
			get { return GetString(SaKtoFieldID); }
		}

		public Int16? Anlagenbuchung
		{
			get { return GetNullableInt16(AnlagenbuchungFieldID); }
			set { this[AnlagenbuchungFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public Int16 AnlagenbuchungValue
		{
			get { return GetInt16(AnlagenbuchungFieldID); }
		}

		public String Anlage
		{
			get { return GetNullableString(AnlageFieldID); }
			set { this[AnlageFieldID] = Convert.ToString(value); }
		}
		[HiddenForDataBinding, Browsable(false)]
		public String AnlageValue
		{
			get { return GetString(AnlageFieldID); }
		}

		/// <summary>
		/// The two date fields, Buchungsdatum and Belegdatum, pair a nullable DateTime property
		/// with a hidden twin read through GetDateTime.
		/// </summary>
		public DateTime? Buchungsdatum
		{
			get { return GetNullableDateTime(BuchungsdatumFieldID); }
			set { this[BuchungsdatumFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public DateTime BuchungsdatumValue
		{
			get { return GetDateTime(BuchungsdatumFieldID); }
		}

		public String Buchungstext
		{
			get { return GetNullableString(BuchungstextFieldID); }
			set { this[BuchungstextFieldID] = Convert.ToString(value); }
		}
		[HiddenForDataBinding, Browsable(false)]
		public String BuchungstextValue
		{
			get { return GetString(BuchungstextFieldID); }
		}

		public String Buchungsmemo
		{
			get { return GetNullableString(BuchungsmemoFieldID); }
			set { this[BuchungsmemoFieldID] = Convert.ToString(value); }
		}
		[HiddenForDataBinding, Browsable(false)]
		public String BuchungsmemoValue
		{
			get { return GetString(BuchungsmemoFieldID); }
		}

		public DateTime? Belegdatum
		{
			get { return GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public DateTime BelegdatumValue
		{
			get { return GetDateTime(BelegdatumFieldID); }
		}

		public String Belegnummer
		{
			get { return GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = Convert.ToString(value); }
		}
		[HiddenForDataBinding, Browsable(false)]
		public String BelegnummerValue
		{
			get { return GetString(BelegnummerFieldID); }
		}

		/// <summary>
		/// The amount fields Soll, Haben, Saldovortrag and Umlage are Decimal, each with a nullable
		/// property and a hidden non-nullable twin.
		/// </summary>
		public Decimal? Soll
		{
			get { return GetNullableDecimal(SollFieldID); }
			set { this[SollFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public Decimal SollValue
		{
			get { return GetDecimal(SollFieldID); }
		}

		public Decimal? Haben
		{
			get { return GetNullableDecimal(HabenFieldID); }
			set { this[HabenFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public Decimal HabenValue
		{
			get { return GetDecimal(HabenFieldID); }
		}

		public Decimal? Saldovortrag
		{
			get { return GetNullableDecimal(SaldovortragFieldID); }
			set { this[SaldovortragFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public Decimal SaldovortragValue
		{
			get { return GetDecimal(SaldovortragFieldID); }
		}

		public Decimal? Umlage
		{
			get { return GetNullableDecimal(UmlageFieldID); }
			set { this[UmlageFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public Decimal UmlageValue
		{
			get { return GetDecimal(UmlageFieldID); }
		}

		/// <summary>
		/// The one field that KostenjournalBGItem lacks. It is a nullable Int32 like Tan and
		/// Periode.
		/// </summary>
		public Int32? SDivID
		{
			get { return GetNullableInt32(SDivIDFieldID); }
			set { this[SDivIDFieldID] = value; }
		}
		[HiddenForDataBinding, Browsable(false)]
		public Int32 SDivIDValue
		{
			get { return GetInt32(SDivIDFieldID); }
		}
		/// <summary>
		/// Byte array field read through GetBytes. Unlike the ...Value twins it has a setter,
		/// though it is also hidden from data binding.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public Byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Overrides

		/// <summary>
		/// Tells the base class and the adapter which concrete item type this is.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(KostenjournalItem); }
		}
		#endregion

		#region Create

		/// <summary>
		/// The returned item has its adapter attached but no field values, so ID is still unset.
		/// </summary>
		public static KostenjournalItem Create(IEntityAdapter adapter)
		{
			KostenjournalItem item = new KostenjournalItem();

			item.Adapter = adapter;

			return item;
		}
		#endregion

		#region Fetch

		/// <summary>
		/// Loads by ID with uncommittedSnapshot set to false.
		/// </summary>
		public static KostenjournalItem Fetch(
												IEntityAdapter adapter,
											System.Int32 iD)
		{
			return Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Puts a single ID clause into a new parameter list together with the caller's snapshot
		/// flag.
		/// </summary>
		public static KostenjournalItem Fetch(
			IEntityAdapter adapter,
						System.Int32 iD,
						bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;

			parameters.AddClauseParameter(IDFieldID, iD);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// The adapter runs the query and returns the item from the given parameters.
		/// </summary>
		public static KostenjournalItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenjournalItem>(parameters);
		}

		#endregion

		#region Delete

		/// <summary>
		/// Builds a stub item holding only the ID, without loading the row first, and returns the
		/// IsSucceeded flag of TryDelete.
		/// </summary>
		public static bool Delete(
						IEntityAdapter adapter,
						System.Int32 iD)
		{
			KostenjournalItem item = new KostenjournalItem();

			item.ID = iD;

			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#region Constrained Data

		/// <summary>
		/// Empty override: nothing on this item changes in response to a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}
