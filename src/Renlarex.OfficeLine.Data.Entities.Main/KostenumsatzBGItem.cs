using System;
using System.Xml.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data; 
 
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region KostenumsatzBGItem

	/// <summary>
	/// representing a record of the Kostenumsatz_BG table.
	/// </summary>
	[Serializable]
	public class KostenumsatzBGItem : EntityItem
	{

		#region Inner Class

		#region FieldIDs

		/// <summary>
		/// These names are the column keys used by the indexer, the Get helpers, query clauses and
		/// set searches alike, so renaming one breaks all four at once.
		/// </summary>
		public const string KstStelleFieldID = "KstStelle";
		public const string SaKtoFieldID = "SaKto";
		public const string PeriodeFieldID = "Periode";
		public const string PlanungFieldID = "Planung";
		public const string KstTypFieldID = "KstTyp";
		public const string MandantFieldID = "Mandant";
		public const string JournalFieldID = "Journal";
		public const string JahrFieldID = "Jahr";
		public const string SollFieldID = "Soll";
		public const string HabenFieldID = "Haben";
		public const string SaldovortragFieldID = "Saldovortrag";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#endregion	

		#region Constructors

		public KostenumsatzBGItem() : base() {}

		/// <summary>
		/// Fills exactly the seven key columns; the value columns stay unset until assigned, so a
		/// fresh item carries no Soll, Haben or Saldovortrag.
		/// </summary>
		public KostenumsatzBGItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal)
		{
			this.KstStelle = kstStelle;
			this.SaKto = saKto;
			this.Periode = periode;
			this.Planung = planung;
			this.KstTyp = kstTyp;
			this.Mandant = mandant;
			this.Journal = journal;
		}

		/// <summary>
		/// Copies the source through Clone instead of the key constructor, so value columns and
		/// Timestamp travel along with the key.
		/// </summary>
		public KostenumsatzBGItem(KostenumsatzBGItem source) { this.Clone(source); }


		#endregion

		#region Properties

		public string KstStelle { 
			get { return GetString(KstStelleFieldID); }
			set { this[KstStelleFieldID] = value; }
		}
		
		public string SaKto { 
			get { return GetString(SaKtoFieldID); }
			set { this[SaKtoFieldID] = value; }
		}
		
		public int Periode { 
			get { return GetInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}
		
		public short Planung { 
			get { return GetInt16(PlanungFieldID); }
			set { this[PlanungFieldID] = value; }
		}
		
		public short KstTyp { 
			get { return GetInt16(KstTypFieldID); }
			set { this[KstTypFieldID] = value; }
		}
		
		public short Mandant { 
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		
		public short Journal { 
			get { return GetInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}
		
		/// <summary>
		/// Nullable because Jahr is not part of the key here; an absent year reads as null rather
		/// than zero.
		/// </summary>
		public Int16? Jahr { 
			get { return GetNullableInt16(JahrFieldID); }
			set { this[JahrFieldID] = value; }
		}

		/// <summary>
		/// JahrValue reads the same column through GetInt16 and is hidden from binding so grids
		/// show only the nullable Jahr.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 JahrValue { 
			get { return GetInt16(JahrFieldID); }
		}							
		/// <summary>
		/// Soll, Haben and Saldovortrag each come in pairs: the nullable property for reading and
		/// writing, the Value property for arithmetic without null checks.
		/// </summary>
		public Decimal? Soll { 
			get { return GetNullableDecimal(SollFieldID); }
			set { this[SollFieldID] = value; }
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Decimal SollValue { 
			get { return GetDecimal(SollFieldID); }
		}							
		public Decimal? Haben { 
			get { return GetNullableDecimal(HabenFieldID); }
			set { this[HabenFieldID] = value; }
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Decimal HabenValue { 
			get { return GetDecimal(HabenFieldID); }
		}							
		public Decimal? Saldovortrag { 
			get { return GetNullableDecimal(SaldovortragFieldID); }
			set { this[SaldovortragFieldID] = value; }
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Decimal SaldovortragValue { 
			get { return GetDecimal(SaldovortragFieldID); }
		}							
		
		/// <summary>
		/// Timestamp is carried back on save by the base entity; keep it out of binding so editing
		/// a row never overwrites it.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Byte[] Timestamp {
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Get a <see cref="System.Type"/> object that represents the type of the <see cref="Renlarex.OfficeLine.Data.Entities.EntityItem"/>
		/// that is represented by this instance.
		/// </summary>
		public override Type EntityType { get { return(typeof(KostenumsatzBGItem)); } }

		#endregion

		#region Static Methods

		/// <summary>
		/// Create a new item using the specified <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> to obtain generic database access.</param>
		/// <param name="kstStelle">A (non-nullable) string primary key field value.</param>
		/// <param name="saKto">A (non-nullable) string primary key field value.</param>
		/// <param name="periode">A (non-nullable) int primary key field value.</param>
		/// <param name="planung">A (non-nullable) short primary key field value.</param>
		/// <param name="kstTyp">A (non-nullable) short primary key field value.</param>
		/// <param name="mandant">A (non-nullable) short primary key field value.</param>
		/// <param name="journal">A (non-nullable) short primary key field value.</param>
		/// <returns>The item newly created.</returns>
		public static KostenumsatzBGItem Create(IEntityAdapter adapter, string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal)
		{
			// The item is only built in memory with its key and bound to the adapter; nothing is
			// written until it is saved.
			return new KostenumsatzBGItem(kstStelle, saKto, periode, planung, kstTyp, mandant, journal){ Adapter = adapter };
		}

		/// <summary>
		/// Fetch item using the <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain access to the database.</param>
		/// <param name="kstStelle">A (non-nullable) string primary key field value.</param>
		/// <param name="saKto">A (non-nullable) string primary key field value.</param>
		/// <param name="periode">A (non-nullable) int primary key field value.</param>
		/// <param name="planung">A (non-nullable) short primary key field value.</param>
		/// <param name="kstTyp">A (non-nullable) short primary key field value.</param>
		/// <param name="mandant">A (non-nullable) short primary key field value.</param>
		/// <param name="journal">A (non-nullable) short primary key field value.</param>
		/// <returns>The KostenumsatzBGItem instance.</returns>
		public static KostenumsatzBGItem Fetch(IEntityAdapter adapter, string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal)
		{
			// Defaults to a committed read; pass true only where dirty reads are acceptable.
			return Fetch(adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, false);
		}


		/// <summary>
		/// Fetch item using the <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain access to the database.</param>
		/// <param name="kstStelle">A (non-nullable) string primary key field value.</param>
		/// <param name="saKto">A (non-nullable) string primary key field value.</param>
		/// <param name="periode">A (non-nullable) int primary key field value.</param>
		/// <param name="planung">A (non-nullable) short primary key field value.</param>
		/// <param name="kstTyp">A (non-nullable) short primary key field value.</param>
		/// <param name="mandant">A (non-nullable) short primary key field value.</param>
		/// <param name="journal">A (non-nullable) short primary key field value.</param>
		/// <param name="uncommittedSnapshot">If set to true, data not committed
		/// by other users may be read from the database.</param>
		/// <returns>The KostenumsatzBGItem instance.</returns>
		public static KostenumsatzBGItem Fetch(IEntityAdapter adapter, string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, bool uncommittedSnapshot)
		{
			// All seven key columns go into the clause, so at most one row matches; dropping any
			// of them could match several rows.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(KstStelleFieldID, kstStelle);
			parameters.AddClauseParameter(SaKtoFieldID, saKto);
			parameters.AddClauseParameter(PeriodeFieldID, periode);
			parameters.AddClauseParameter(PlanungFieldID, planung);
			parameters.AddClauseParameter(KstTypFieldID, kstTyp);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(JournalFieldID, journal);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch an item using the <see cref="IEntityAdapter"/>> based on the specified query criteria.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> to obtain generic database access.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> holding the query parameters (WHERE clause) for this query.</param>
		/// <returns>The fetched item or null if no item was found for the specified criteria.</returns>
		public static KostenumsatzBGItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches the clause.
			return adapter.Fetch<KostenumsatzBGItem>(parameters);
		}

		/// <summary>
		/// Delete the specified item using the provided <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to obtain generic database access.</param>
		/// <param name="kstStelle">The item to be deleted.</param>
		/// <param name="saKto">The item to be deleted.</param>
		/// <param name="periode">The item to be deleted.</param>
		/// <param name="planung">The item to be deleted.</param>
		/// <param name="kstTyp">The item to be deleted.</param>
		/// <param name="mandant">The item to be deleted.</param>
		/// <param name="journal">The item to be deleted.</param>
		/// <returns>A boolean value, indicating whether the item could be deleted.</returns>
		public static bool Delete(IEntityAdapter adapter, string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal)
		{
			KostenumsatzBGItem item = new KostenumsatzBGItem(kstStelle, saKto, periode, planung, kstTyp, mandant, journal);
			// Failure is reported as false rather than an exception, so callers must check the
			// result.
			return adapter.TryDelete(item).IsSucceeded;
		}
	
		#endregion


		#region Overriden Methods

		/// <summary>
		/// Prepare the specified child as needed just
		/// before it is getting attached to this 
		/// <see cref="Renlarex.OfficeLine.Data.Entities.IEntityItem"/>.
		/// </summary>
		/// <param name="childEntity">The <see cref="Renlarex.OfficeLine.Data.Entities.IEntityItem"/> that is getting
		/// attached to this instance.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}

	#endregion

	#region KostenumsatzBGSet

	/// <summary>
	/// Represents a strongly typed collection of <see cref="KostenumsatzBGItem"/> objects.
	/// </summary>
	[Serializable()]
	public class KostenumsatzBGSet : EntitySet<KostenumsatzBGItem>
	{

		#region Constructors


		public KostenumsatzBGSet() : base() {}


		#endregion

		#region Properties

		/// <summary>
		/// Get a <see cref="System.Type"/> object that represents the type of the <see cref="Renlarex.OfficeLine.Data.Entities.EntityItem"/>
		/// that is represented by this instance.
		/// </summary>
		public override Type EntityType { get { return(typeof(KostenumsatzBGItem)); } }

		#endregion

		#region Static Methods

		/// <summary>
		/// Fetch set using the <see cref="IEntityAdapter"/> to obtain
		/// access to the database.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain
		/// access to the database.</param>
		/// <param name="mandant">A (non-nullable) short field value.</param>
		/// <returns>An instance of <see cref="KostenumsatzBGSet"/> that
		/// contains all records matching the query.</returns>
		public static KostenumsatzBGSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every row of one company, across all periods, accounts and cost centres; this
			// can be large.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetch set using the <see cref="IEntityAdapter"/> to obtain
		/// access to the database.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain
		/// access to the database.</param>
		/// <param name="mandant">A (non-nullable) short field value.</param>
		/// <param name="uncommittedSnapshot">If set to true, data not committed
		/// by other users may be read from the database.</param>
		/// <returns>An instance of <see cref="KostenumsatzBGSet"/> that
		/// contains all records matching the query.</returns>
		public static KostenumsatzBGSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only filter here, so the set is not limited to one year or one
			// planning variant.
			parameters.AddClauseParameter(KostenumsatzBGItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}



		/// <summary>
		/// Fetch set using the <see cref="IEntityAdapter"/> to obtain
		/// access to the database.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain
		/// access to the database.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> holding the query parameters (WHERE clause) for this query.</param>
		/// <returns>An instance of <see cref="KostenumsatzBGSet"/> that
		/// contains all records matching the query.</returns>
		public static KostenumsatzBGSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenumsatzBGSet>(parameters);
		}

		#endregion

		#region Custom Property Methods	

		/// <summary>
		/// Find an item in this set by its primary key.
		/// </summary>
		/// <param name="kstStelle">The primary key value of the item.</param>
		/// <param name="saKto">The primary key value of the item.</param>
		/// <param name="periode">The primary key value of the item.</param>
		/// <param name="planung">The primary key value of the item.</param>
		/// <param name="kstTyp">The primary key value of the item.</param>
		/// <param name="mandant">The primary key value of the item.</param>
		/// <param name="journal">The primary key value of the item.</param>
		/// <returns>The item or null, if no such item was found.</returns>
		public KostenumsatzBGItem FindItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal)
		{
			// Matches on all seven key fields within the already loaded rows only; it never
			// queries the database.
			PredicatePropertyCollection searchValues = new PredicatePropertyCollection();
			searchValues.AddEquals(KostenumsatzBGItem.KstStelleFieldID, kstStelle);
			searchValues.AddEquals(KostenumsatzBGItem.SaKtoFieldID, saKto);
			searchValues.AddEquals(KostenumsatzBGItem.PeriodeFieldID, periode);
			searchValues.AddEquals(KostenumsatzBGItem.PlanungFieldID, planung);
			searchValues.AddEquals(KostenumsatzBGItem.KstTypFieldID, kstTyp);
			searchValues.AddEquals(KostenumsatzBGItem.MandantFieldID, mandant);
			searchValues.AddEquals(KostenumsatzBGItem.JournalFieldID, journal);
			// Returns the first match, or null when the loaded set lacks the key.
			return FindFirst(searchValues);
		}

		
		#endregion		
	}
	
	#endregion
}
