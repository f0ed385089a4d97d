using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Data item with properties (columns) for the database table "Temp_Pps_Projekt_Rueckmeldungen".
	/// </summary>
	/// <seealso cref="TempPpsProjektRueckmeldungenSet"/>
	[Serializable]
	public class TempPpsProjektRueckmeldungenItem : EntityItem
	{
		/// <summary>
		/// Name of the ConnId data field. This field is constant.
		/// </summary>
		public const string ConnIdFieldID = "ConnId";
		/// <summary>
		/// Name of the Mandant data field. This field is constant.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Name of the HauptBelId data field. This field is constant.
		/// </summary>
		public const string HauptBelIdFieldID = "HauptBelId";
		/// <summary>
		/// Name of the BelId data field. This field is constant.
		/// </summary>
		public const string BelIdFieldID = "BelId";
		/// <summary>
		/// Name of the BelPosId data field. This field is constant.
		/// </summary>
		public const string BelPosIdFieldID = "BelPosId";
		/// <summary>
		/// Name of the Typ data field. This field is constant.
		/// </summary>
		public const string TypFieldID = "Typ";
		/// <summary>
		/// Name of the Ressourcenummer data field. This field is constant.
		/// </summary>
		public const string RessourcenummerFieldID = "Ressourcenummer";
		/// <summary>
		/// Name of the Matchcode data field. This field is constant.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>
		/// Name of the Kosten data field. This field is constant.
		/// </summary>
		public const string KostenFieldID = "Kosten";
		/// <summary>
		/// Name of the Ruestkosten data field. This field is constant.
		/// </summary>
		public const string RuestkostenFieldID = "Ruestkosten";
		/// <summary>
		/// Name of the Menge data field. This field is constant.
		/// </summary>
		public const string MengeFieldID = "Menge";
		/// <summary>
		/// Name of the Gutmenge data field. This field is constant.
		/// </summary>
		public const string GutmengeFieldID = "Gutmenge";
		/// <summary>
		/// Name of the BelIdNachfolger data field. This field is constant.
		/// </summary>
		public const string BelIdNachfolgerFieldID = "BelIdNachfolger";
		/// <summary>
		/// Name of the KostenAlt data field. This field is constant.
		/// </summary>
		public const string KostenAltFieldID = "KostenAlt";
		/// <summary>
		/// Name of the GutmengeAlt data field. This field is constant.
		/// </summary>
		public const string GutmengeAltFieldID = "GutmengeAlt";
		/// <summary>
		/// Name of the Timestamp data field. This field is constant.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";



		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsProjektRueckmeldungenItem"/> class.
		/// </summary>
		///
		public TempPpsProjektRueckmeldungenItem() : base()
		{
		}
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsProjektRueckmeldungenItem"/> class.
		/// </summary>
		///
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="hauptBelId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belPosId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="typ"> An Int16 identifying the Primary Key column .</param>
		/// <param name="ressourcenummer"> A String identifying the Primary Key column .</param>
		public TempPpsProjektRueckmeldungenItem(int connId, short mandant, int hauptBelId, int belId, int belPosId, short typ, string ressourcenummer) : this()
		{
			// The key has seven parts, and each one must be set for the item to address a single
			// row.
			ConnId = connId;
			Mandant = mandant;
			HauptBelId = hauptBelId;
			BelId = belId;
			BelPosId = belPosId;
			Typ = typ;
			// Ressourcenummer is a string part of the key, so a null or a differently cased value
			// gives a different key than the stored one.
			Ressourcenummer = ressourcenummer;
		}

		/// <summary>
		/// <b>Cloning</b> Initializes a new instance of the <see cref="TempPpsProjektRueckmeldungenItem"/> class.
		/// </summary>
		/// <param name="source">The source item.</param>
		/// <seealso cref="EntityItem.Clone(IEntityItem)"/>
		public TempPpsProjektRueckmeldungenItem(TempPpsProjektRueckmeldungenItem source) : this()
		{
			// Clone copies all seven key parts, so the copy addresses the same feedback row as its
			// source.
			Clone(source);
		}

		/// <summary>
		/// Gets and sets the ConnId value.<br />
		/// Size: 0. <br />
		/// Type: Int32 (System.Int32). <br />
		/// </summary>
		public Int32 ConnId
		{
			get
			{
				return GetInt32(ConnIdFieldID);
			}
			set
			{
				this[ConnIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the Mandant value.<br />
		/// Size: 0. <br />
		/// Type: Int16 (System.Int16). <br />
		/// </summary>
		public Int16 Mandant
		{
			get
			{
				// Mandant is part of the key and non-nullable; the set fetches filter on this
				// column.
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the HauptBelId value.<br />
		/// Size: 0. <br />
		/// Type: Int32 (System.Int32). <br />
		/// </summary>
		public Int32 HauptBelId
		{
			get
			{
				return GetInt32(HauptBelIdFieldID);
			}
			set
			{
				this[HauptBelIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the BelId value.<br />
		/// Size: 0. <br />
		/// Type: Int32 (System.Int32). <br />
		/// </summary>
		public Int32 BelId
		{
			get
			{
				return GetInt32(BelIdFieldID);
			}
			set
			{
				this[BelIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the BelPosId value.<br />
		/// Size: 0. <br />
		/// Type: Int32 (System.Int32). <br />
		/// </summary>
		public Int32 BelPosId
		{
			get
			{
				return GetInt32(BelPosIdFieldID);
			}
			set
			{
				this[BelPosIdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the Typ value.<br />
		/// Size: 0. <br />
		/// Type: Int16 (System.Int16). <br />
		/// </summary>
		public Int16 Typ
		{
			get
			{
				return GetInt16(TypFieldID);
			}
			set
			{
				this[TypFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the Ressourcenummer value.<br />
		/// Size: 0. <br />
		/// Type: String (System.String). <br />
		/// </summary>
		public String Ressourcenummer
		{
			get
			{
				// Unlike the other string columns, this key column is read with GetString, because
				// it is part of the key and is not nullable.
				return GetString(RessourcenummerFieldID);
			}
			set
			{
				this[RessourcenummerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the Matchcode value.<br />
		/// Size: 0. <br />
		/// Type: String (System.String). <br />
		/// </summary>
		public String Matchcode
		{
			get
			{
				// Matchcode is not part of the key and may be null.
				return GetNullableString(MatchcodeFieldID);
			}
			set
			{
				this[MatchcodeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Matchcode value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String MatchcodeValue
		{
			get
			{
				return GetString(MatchcodeFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the Kosten value.<br />
		/// Size: 0. <br />
		/// Type: Decimal (System.Decimal). <br />
		/// </summary>
		public Decimal? Kosten
		{
			get
			{
				// Kosten is nullable, so an unbooked cost reads as null rather than zero.
				return GetNullableDecimal(KostenFieldID);
			}
			set
			{
				this[KostenFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Kosten value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal KostenValue
		{
			get
			{
				// KostenValue gives up the null case; totals built from it count a missing cost
				// however GetDecimal reads it.
				return GetDecimal(KostenFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the Ruestkosten value.<br />
		/// Size: 0. <br />
		/// Type: Decimal (System.Decimal). <br />
		/// </summary>
		public Decimal? Ruestkosten
		{
			get
			{
				// Setup costs are kept in their own column, apart from Kosten; no sum of the two
				// is stored in this record.
				return GetNullableDecimal(RuestkostenFieldID);
			}
			set
			{
				this[RuestkostenFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Ruestkosten value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal RuestkostenValue
		{
			get
			{
				return GetDecimal(RuestkostenFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the Menge value.<br />
		/// Size: 0. <br />
		/// Type: Decimal (System.Decimal). <br />
		/// </summary>
		public Decimal? Menge
		{
			get
			{
				// Menge and Gutmenge are separate nullable quantities, and nothing here ties one
				// to the other.
				return GetNullableDecimal(MengeFieldID);
			}
			set
			{
				this[MengeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Menge value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal MengeValue
		{
			get
			{
				// This is the non-nullable form of Menge.
				return GetDecimal(MengeFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the Gutmenge value.<br />
		/// Size: 0. <br />
		/// Type: Decimal (System.Decimal). <br />
		/// </summary>
		public Decimal? Gutmenge
		{
			get
			{
				return GetNullableDecimal(GutmengeFieldID);
			}
			set
			{
				this[GutmengeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Gutmenge value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal GutmengeValue
		{
			get
			{
				// This is the non-nullable form of Gutmenge.
				return GetDecimal(GutmengeFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the BelIdNachfolger value.<br />
		/// Size: 0. <br />
		/// Type: Int32 (System.Int32). <br />
		/// </summary>
		public Int32? BelIdNachfolger
		{
			get
			{
				// BelIdNachfolger may be null when no follow-up document id has been stored.
				return GetNullableInt32(BelIdNachfolgerFieldID);
			}
			set
			{
				this[BelIdNachfolgerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the BelIdNachfolger value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int32 BelIdNachfolgerValue
		{
			get
			{
				// This reads the same field through GetInt32, so a null is not shown as a distinct
				// value.
				return GetInt32(BelIdNachfolgerFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the KostenAlt value.<br />
		/// Size: 0. <br />
		/// Type: Decimal (System.Decimal). <br />
		/// </summary>
		public Decimal? KostenAlt
		{
			get
			{
				// KostenAlt is a separate nullable column; nothing in this class copies Kosten
				// into it.
				return GetNullableDecimal(KostenAltFieldID);
			}
			set
			{
				this[KostenAltFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the KostenAlt value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal KostenAltValue
		{
			get
			{
				return GetDecimal(KostenAltFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the GutmengeAlt value.<br />
		/// Size: 0. <br />
		/// Type: Decimal (System.Decimal). <br />
		/// </summary>
		public Decimal? GutmengeAlt
		{
			get
			{
				// GutmengeAlt is likewise stored on its own, apart from Gutmenge.
				return GetNullableDecimal(GutmengeAltFieldID);
			}
			set
			{
				this[GutmengeAltFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the GutmengeAlt value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal GutmengeAltValue
		{
			get
			{
				return GetDecimal(GutmengeAltFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the Timestamp value.<br />
		/// Size: 0. <br />
		/// Type: Byte Array (System.Byte[]). <br />
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			get
			{
				// The timestamp is hidden from data binding and browsing.
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		///<summary>
		/// Gets the Type type.
		/// </summary>
		public override Type EntityType { get {return typeof(TempPpsProjektRueckmeldungenItem);}}

		/// <summary>
		/// Static constructor method. Creates a new <see cref="TempPpsProjektRueckmeldungenItem"/> object with the given key values, bound to the given adapter.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database the item belongs to.</param>
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="hauptBelId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belPosId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="typ"> An Int16 identifying the Primary Key column .</param>
		/// <param name="ressourcenummer"> A String identifying the Primary Key column .</param>
		/// <returns>A new <see cref="TempPpsProjektRueckmeldungenItem"/> object.</returns>
		/// <example>
		/// <code>
		/// 		var adapter = DataAdapter.Current.AcquireEntityAdapter();
		/// 		TempPpsProjektRueckmeldungenItem item = TempPpsProjektRueckmeldungenItem.Create(adapter,/*...,...,...,...,...,...,...*/);
		///			// ...
		/// </code>
		/// </example>
		public static TempPpsProjektRueckmeldungenItem Create(IEntityAdapter adapter, int connId, short mandant, int hauptBelId, int belId, int belPosId, short typ, string ressourcenummer)
		{
			// The item is built with its full seven-part key and bound to the adapter, but it is
			// not yet stored.
			return new TempPpsProjektRueckmeldungenItem(connId, mandant, hauptBelId, belId, belPosId, typ, ressourcenummer) { Adapter = adapter };
		}


		/// <summary>
		/// Static constructor method. Loads a <see cref="TempPpsProjektRueckmeldungenItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="hauptBelId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belPosId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="typ"> An Int16 identifying the Primary Key column .</param>
		/// <param name="ressourcenummer"> A String identifying the Primary Key column .</param>
		/// <returns>An initialized <see cref="TempPpsProjektRueckmeldungenItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsProjektRueckmeldungenItem Fetch(IEntityAdapter adapter, int connId, short mandant, int hauptBelId, int belId, int belPosId, short typ, string ressourcenummer)
		{
			// This forwards all seven key parts with a committed read as the default.
			return Fetch(adapter, connId, mandant, hauptBelId, belId, belPosId, typ, ressourcenummer, false);
		}


		/// <summary>
		/// Static constructor method. Loads a new <see cref="TempPpsProjektRueckmeldungenItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="hauptBelId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belPosId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="typ"> An Int16 identifying the Primary Key column .</param>
		/// <param name="ressourcenummer"> A String identifying the Primary Key column .</param>
		/// <param name="uncommittedSnapshot">A bool value describing whether the snapshot mode of the data query is &quot;uncommitted&quot;.</param>
		/// <returns>An initialized <see cref="TempPpsProjektRueckmeldungenItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsProjektRueckmeldungenItem Fetch(IEntityAdapter adapter, int connId, short mandant, int hauptBelId, int belId, int belPosId, short typ, string ressourcenummer, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIdFieldID, connId);
			// Every key part is added as a clause, so the query can match at most one row; leaving
			// one out could match several.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(HauptBelIdFieldID, hauptBelId);
			parameters.AddClauseParameter(BelIdFieldID, belId);
			parameters.AddClauseParameter(BelPosIdFieldID, belPosId);
			parameters.AddClauseParameter(TypFieldID, typ);
			// The string key part is passed as it is, so a null here becomes a clause on a null
			// value.
			parameters.AddClauseParameter(RessourcenummerFieldID, ressourcenummer);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Static constructor method. Loads a new <see cref="TempPpsProjektRueckmeldungenItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> object containing the query parameters which define the resulting object.</param>
		/// <returns>An initialized <see cref="TempPpsProjektRueckmeldungenItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsProjektRueckmeldungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The result is null if no row matches.
			return adapter.Fetch<TempPpsProjektRueckmeldungenItem>(parameters);
		}


		/// <summary>
		/// Deletes the current <see cref="TempPpsProjektRueckmeldungenItem"/> object from the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database which contains the object to be deleted.</param>
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="hauptBelId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belPosId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="typ"> An Int16 identifying the Primary Key column .</param>
		/// <param name="ressourcenummer"> A String identifying the Primary Key column .</param>
		/// <returns><c>true</c> if the delete operation executed successfully; <c>false</c> otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int connId, short mandant, int hauptBelId, int belId, int belPosId, short typ, string ressourcenummer)
		{
			// Only the seven key parts are set on this item, and the delete needs all of them to
			// locate the row.
			var item = new TempPpsProjektRueckmeldungenItem(connId, mandant, hauptBelId, belId, belPosId, typ, ressourcenummer);
			// A failed delete returns false instead of throwing an exception.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// <i>Not part of the Object Framework API. Not intended to be called by user code.</i>
		/// </summary>
		/// <param name="childEntity">The entity that represents changes in a constrained child data set.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
