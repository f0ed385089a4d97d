using System;
using System.Xml.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data; 
 
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region KostenumsatzMemoItem

	/// <summary>
	/// representing a record of the Kostenumsatz_Memo table.
	/// </summary>
	[Serializable]
	public class KostenumsatzMemoItem : EntityItem
	{

		#region Inner Class

		#region FieldIDs

		/// <summary>
		/// Unlike the turnover tables, Jahr is a key column here and there is no Periode: one note
		/// per year, not per period.
		/// </summary>
		public const string KstStelleFieldID = "KstStelle";
		public const string SaKtoFieldID = "SaKto";
		public const string PlanungFieldID = "Planung";
		public const string KstTypFieldID = "KstTyp";
		public const string JahrFieldID = "Jahr";
		public const string MandantFieldID = "Mandant";
		public const string JournalFieldID = "Journal";
		public const string MemoFieldID = "Memo";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#endregion	

		#region Constructors

		public KostenumsatzMemoItem() : base() {}

		/// <summary>
		/// Jahr is a non-nullable key argument here, so a note always belongs to a specific year.
		/// </summary>
		public KostenumsatzMemoItem(string kstStelle, string saKto, short planung, short kstTyp, short jahr, short mandant, short journal)
		{
			this.KstStelle = kstStelle;
			this.SaKto = saKto;
			this.Planung = planung;
			this.KstTyp = kstTyp;
			this.Jahr = jahr;
			this.Mandant = mandant;
			this.Journal = journal;
		}

		/// <summary>
		/// Clone copies Memo and Timestamp as well as the key.
		/// </summary>
		public KostenumsatzMemoItem(KostenumsatzMemoItem source) { this.Clone(source); }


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
		
		public short Planung { 
			get { return GetInt16(PlanungFieldID); }
			set { this[PlanungFieldID] = value; }
		}
		
		public short KstTyp { 
			get { return GetInt16(KstTypFieldID); }
			set { this[KstTypFieldID] = value; }
		}
		
		/// <summary>
		/// Non-nullable because Jahr is part of the key in this table, so it has no Value twin.
		/// </summary>
		public short Jahr { 
			get { return GetInt16(JahrFieldID); }
			set { this[JahrFieldID] = value; }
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
		/// Memo may be null; MemoValue reads the same column through GetString for callers that
		/// want no null check.
		/// </summary>
		public string Memo {
			get { return GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string MemoValue {
			get { return GetString(MemoFieldID); }
		}				
		
		/// <summary>
		/// Hidden from binding so editing never replaces the stored Timestamp.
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
		public override Type EntityType { get { return(typeof(KostenumsatzMemoItem)); } }

		#endregion

		#region Static Methods

		/// <summary>
		/// Create a new item using the specified <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> to obtain generic database access.</param>
		/// <param name="kstStelle">A (non-nullable) string primary key field value.</param>
		/// <param name="saKto">A (non-nullable) string primary key field value.</param>
		/// <param name="planung">A (non-nullable) short primary key field value.</param>
		/// <param name="kstTyp">A (non-nullable) short primary key field value.</param>
		/// <param name="jahr">A (non-nullable) short primary key field value.</param>
		/// <param name="mandant">A (non-nullable) short primary key field value.</param>
		/// <param name="journal">A (non-nullable) short primary key field value.</param>
		/// <returns>The item newly created.</returns>
		public static KostenumsatzMemoItem Create(IEntityAdapter adapter, string kstStelle, string saKto, short planung, short kstTyp, short jahr, short mandant, short journal)
		{
			// Only builds and binds the keyed note; nothing is persisted here.
			return new KostenumsatzMemoItem(kstStelle, saKto, planung, kstTyp, jahr, mandant, journal){ Adapter = adapter };
		}

		/// <summary>
		/// Fetch item using the <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain access to the database.</param>
		/// <param name="kstStelle">A (non-nullable) string primary key field value.</param>
		/// <param name="saKto">A (non-nullable) string primary key field value.</param>
		/// <param name="planung">A (non-nullable) short primary key field value.</param>
		/// <param name="kstTyp">A (non-nullable) short primary key field value.</param>
		/// <param name="jahr">A (non-nullable) short primary key field value.</param>
		/// <param name="mandant">A (non-nullable) short primary key field value.</param>
		/// <param name="journal">A (non-nullable) short primary key field value.</param>
		/// <returns>The KostenumsatzMemoItem instance.</returns>
		public static KostenumsatzMemoItem Fetch(IEntityAdapter adapter, string kstStelle, string saKto, short planung, short kstTyp, short jahr, short mandant, short journal)
		{
			return Fetch(adapter, kstStelle, saKto, planung, kstTyp, jahr, mandant, journal, false);
		}


		/// <summary>
		/// Fetch item using the <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain access to the database.</param>
		/// <param name="kstStelle">A (non-nullable) string primary key field value.</param>
		/// <param name="saKto">A (non-nullable) string primary key field value.</param>
		/// <param name="planung">A (non-nullable) short primary key field value.</param>
		/// <param name="kstTyp">A (non-nullable) short primary key field value.</param>
		/// <param name="jahr">A (non-nullable) short primary key field value.</param>
		/// <param name="mandant">A (non-nullable) short primary key field value.</param>
		/// <param name="journal">A (non-nullable) short primary key field value.</param>
		/// <param name="uncommittedSnapshot">If set to true, data not committed
		/// by other users may be read from the database.</param>
		/// <returns>The KostenumsatzMemoItem instance.</returns>
		public static KostenumsatzMemoItem Fetch(IEntityAdapter adapter, string kstStelle, string saKto, short planung, short kstTyp, short jahr, short mandant, short journal, bool uncommittedSnapshot)
		{
			// Jahr takes the place of Periode in the key, so all seven columns here identify one
			// note.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(KstStelleFieldID, kstStelle);
			parameters.AddClauseParameter(SaKtoFieldID, saKto);
			parameters.AddClauseParameter(PlanungFieldID, planung);
			parameters.AddClauseParameter(KstTypFieldID, kstTyp);
			parameters.AddClauseParameter(JahrFieldID, jahr);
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
		public static KostenumsatzMemoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Null when no note matches.
			return adapter.Fetch<KostenumsatzMemoItem>(parameters);
		}

		/// <summary>
		/// Delete the specified item using the provided <see cref="IEntityAdapter"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to obtain generic database access.</param>
		/// <param name="kstStelle">The item to be deleted.</param>
		/// <param name="saKto">The item to be deleted.</param>
		/// <param name="planung">The item to be deleted.</param>
		/// <param name="kstTyp">The item to be deleted.</param>
		/// <param name="jahr">The item to be deleted.</param>
		/// <param name="mandant">The item to be deleted.</param>
		/// <param name="journal">The item to be deleted.</param>
		/// <returns>A boolean value, indicating whether the item could be deleted.</returns>
		public static bool Delete(IEntityAdapter adapter, string kstStelle, string saKto, short planung, short kstTyp, short jahr, short mandant, short journal)
		{
			// The key-only temporary item suffices because deletion is by key.
			KostenumsatzMemoItem item = new KostenumsatzMemoItem(kstStelle, saKto, planung, kstTyp, jahr, mandant, journal);
			// Reports failure as false, not as an exception.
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

	#region KostenumsatzMemoSet

	/// <summary>
	/// Represents a strongly typed collection of <see cref="KostenumsatzMemoItem"/> objects.
	/// </summary>
	[Serializable()]
	public class KostenumsatzMemoSet : EntitySet<KostenumsatzMemoItem>
	{

		#region Constructors


		public KostenumsatzMemoSet() : base() {}


		#endregion

		#region Properties

		/// <summary>
		/// Get a <see cref="System.Type"/> object that represents the type of the <see cref="Renlarex.OfficeLine.Data.Entities.EntityItem"/>
		/// that is represented by this instance.
		/// </summary>
		public override Type EntityType { get { return(typeof(KostenumsatzMemoItem)); } }

		#endregion

		#region Static Methods

		/// <summary>
		/// Fetch set using the <see cref="IEntityAdapter"/> to obtain
		/// access to the database.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain
		/// access to the database.</param>
		/// <param name="mandant">A (non-nullable) short field value.</param>
		/// <returns>An instance of <see cref="KostenumsatzMemoSet"/> that
		/// contains all records matching the query.</returns>
		public static KostenumsatzMemoSet Fetch(IEntityAdapter adapter, short mandant)
		{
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
		/// <returns>An instance of <see cref="KostenumsatzMemoSet"/> that
		/// contains all records matching the query.</returns>
		public static KostenumsatzMemoSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Returns notes of all years and variants for the company.
			parameters.AddClauseParameter(KostenumsatzMemoItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}



		/// <summary>
		/// Fetch set using the <see cref="IEntityAdapter"/> to obtain
		/// access to the database.
		/// </summary>
		/// <param name="adapter">An initialized <see cref="IEntityAdapter"/> to obtain
		/// access to the database.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> holding the query parameters (WHERE clause) for this query.</param>
		/// <returns>An instance of <see cref="KostenumsatzMemoSet"/> that
		/// contains all records matching the query.</returns>
		public static KostenumsatzMemoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenumsatzMemoSet>(parameters);
		}

		#endregion

		#region Custom Property Methods	

		/// <summary>
		/// Find an item in this set by its primary key.
		/// </summary>
		/// <param name="kstStelle">The primary key value of the item.</param>
		/// <param name="saKto">The primary key value of the item.</param>
		/// <param name="planung">The primary key value of the item.</param>
		/// <param name="kstTyp">The primary key value of the item.</param>
		/// <param name="jahr">The primary key value of the item.</param>
		/// <param name="mandant">The primary key value of the item.</param>
		/// <param name="journal">The primary key value of the item.</param>
		/// <returns>The item or null, if no such item was found.</returns>
		public KostenumsatzMemoItem FindItem(string kstStelle, string saKto, short planung, short kstTyp, short jahr, short mandant, short journal)
		{
			// In-memory search over loaded notes on the full key, with no database query.
			PredicatePropertyCollection searchValues = new PredicatePropertyCollection();
			searchValues.AddEquals(KostenumsatzMemoItem.KstStelleFieldID, kstStelle);
			searchValues.AddEquals(KostenumsatzMemoItem.SaKtoFieldID, saKto);
			searchValues.AddEquals(KostenumsatzMemoItem.PlanungFieldID, planung);
			searchValues.AddEquals(KostenumsatzMemoItem.KstTypFieldID, kstTyp);
			searchValues.AddEquals(KostenumsatzMemoItem.JahrFieldID, jahr);
			searchValues.AddEquals(KostenumsatzMemoItem.MandantFieldID, mandant);
			searchValues.AddEquals(KostenumsatzMemoItem.JournalFieldID, journal);
			return FindFirst(searchValues);
		}

		
		#endregion		
	}
	
	#endregion
}
