/*
 * Represents one cost-journal row as named fields kept in the EntityItem base storage. Each
 * property reads and writes through one of the string keys declared as constants. Each nullable
 * property has a read-only ...Value twin hidden from data binding, which reads the same field
 * through the non-nullable getter. Create attaches an adapter to a new empty item. The Fetch
 * overloads all end in adapter.Fetch<KostenjournalBGItem>, and Delete sends a stub item that holds
 * only ID to adapter.TryDelete. The field list matches KostenjournalItem except that SDivID is
 * missing.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Serialization;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class KostenjournalBGItem : EntityItem
	{
		/// <summary>
		/// These strings are the field names used by the indexer, the Get... helpers and the query
		/// clauses, including those in KostenjournalBGSet. Changing a value changes which stored
		/// field is addressed.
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
		public const string TimestampFieldID  	= "Timestamp";

		public KostenjournalBGItem()
			: base()
		{
		}

		/// <summary>
		/// Copy constructor. Clone(source) from the base class fills this new item from the source
		/// item.
		/// </summary>
		public KostenjournalBGItem(KostenjournalBGItem source)
			: base()
		{
			Clone(source);

		}

		#region Properties
		
		/// <summary>
		/// Key field used by Fetch, Delete and KostenjournalBGSet.FindItem. Convert.ToInt32 on an
		/// int returns the same value.
		/// </summary>
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = Convert.ToInt32(value); }
		}

		/// <summary>
		/// The nullable form returns null for an unset field. The setter writes the nullable value
		/// directly, so assigning null stores null.
		/// </summary>
		public Int32? Tan
		{
			get { return GetNullableInt32(TanFieldID); }
			set { this[TanFieldID] = value; }
		}
		/// <summary>
		/// Read-only twin of Tan for code that wants a plain Int32. What it returns for a null
		/// field is decided by GetInt32.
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
		/// String setters pass the value through Convert.ToString. For a string, that returns the
		/// same value, null included, so null is stored as null.
		/// </summary>
		public String KstStelle
		{
			get { return GetNullableString(KstStelleFieldID); }
			set { this[KstStelleFieldID] = Convert.ToString(value); }
		}
		/// <summary>
		/// The non-nullable reader uses GetString instead of GetNullableString. The two getters
		/// differ only in how the base class treats a missing value.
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
		/// Date fields follow the same pair pattern: a nullable property with a setter, and a
		/// hidden DateTime twin read through GetDateTime.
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
		/// Soll, Haben, Saldovortrag and Umlage are Decimal amounts, each with a nullable property
		/// and a hidden non-nullable twin.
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
		/// Raw byte array read through GetBytes. It is hidden from data binding like the twins, but
		/// unlike them it has a setter.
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
		/// Reports the concrete item type to the base class and the adapter.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(KostenjournalBGItem); }
		}
		#endregion

		#region Create

		/// <summary>
		/// Returns an item with only Adapter set. No field, ID included, has been given a value
		/// yet.
		/// </summary>
		public static KostenjournalBGItem Create(IEntityAdapter adapter)
		{
			KostenjournalBGItem item = new KostenjournalBGItem();

			item.Adapter = adapter;

			return item;
		}
		#endregion

		#region Fetch

		/// <summary>
		/// Loads by ID with uncommittedSnapshot set to false.
		/// </summary>
		public static KostenjournalBGItem Fetch(
												IEntityAdapter adapter,
											System.Int32 iD)
		{
			return Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Builds a parameter list with a single clause on IDFieldID and passes along the caller's
		/// snapshot flag.
		/// </summary>
		public static KostenjournalBGItem Fetch(
			IEntityAdapter adapter,
						System.Int32 iD,
						bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;

			parameters.AddClauseParameter(IDFieldID, iD);

			return Fetch(adapter, parameters);
		}

		public static KostenjournalBGItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenjournalBGItem>(parameters);
		}

		#endregion

		#region Delete

		/// <summary>
		/// Does not fetch the row first. It builds a fresh item that carries only the ID and
		/// reports the IsSucceeded result of TryDelete as a bool.
		/// </summary>
		public static bool Delete(
						IEntityAdapter adapter,
						System.Int32 iD)
		{
			KostenjournalBGItem item = new KostenjournalBGItem();

			item.ID = iD;

			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#region Constrained Data

		/// <summary>
		/// Empty override: a child entity passed in here causes no update on this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}
