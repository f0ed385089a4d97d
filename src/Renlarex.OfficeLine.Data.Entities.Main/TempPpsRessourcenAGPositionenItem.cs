using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Data item with properties (columns) for the database table "Temp_Pps_Ressourcen_AG_Pos".
	/// </summary>
	/// <seealso cref="TempPpsRessourcenAGPositionenSet"/>
	[Serializable]
	public class TempPpsRessourcenAGPositionenItem : EntityItem
	{
		/// <summary>
		/// Name of the ConnId data field. This field is constant.
		/// </summary>
		public const string ConnIdFieldID = "ConnId";
		/// <summary>
		/// Name of the BelAGPosID data field. This field is constant.
		/// </summary>
		public const string BelAGPosIDFieldID = "BelAGPosID";
		/// <summary>
		/// Name of the Mandant data field. This field is constant.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Name of the PosID data field. This field is constant.
		/// </summary>
		public const string PosIDFieldID = "PosID";
		/// <summary>
		/// Name of the Position data field. This field is constant.
		/// </summary>
		public const string PositionFieldID = "Position";
		/// <summary>
		/// Name of the RessourceTypAg data field. This field is constant.
		/// </summary>
		public const string RessourceTypAgFieldID = "RessourceTypAg";
		/// <summary>
		/// Name of the RessourcenummerAg data field. This field is constant.
		/// </summary>
		public const string RessourcenummerAgFieldID = "RessourcenummerAg";
		/// <summary>
		/// Name of the Matchcode data field. This field is constant.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>
		/// Name of the Dimensionstext data field. This field is constant.
		/// </summary>
		public const string DimensionstextFieldID = "Dimensionstext";
		/// <summary>
		/// Name of the Leistungsgrad data field. This field is constant.
		/// </summary>
		public const string LeistungsgradFieldID = "Leistungsgrad";
		/// <summary>
		/// Name of the Wartezeittext data field. This field is constant.
		/// </summary>
		public const string WartezeittextFieldID = "Wartezeittext";
		/// <summary>
		/// Name of the Wartezeit data field. This field is constant.
		/// </summary>
		public const string WartezeitFieldID = "Wartezeit";
		/// <summary>
		/// Name of the Timestamp data field. This field is constant.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";



		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsRessourcenAGPositionenItem"/> class.
		/// </summary>
		///
		public TempPpsRessourcenAGPositionenItem() : base()
		{
		}
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsRessourcenAGPositionenItem"/> class.
		/// </summary>
		///
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belAGPosID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="posID"> An Int32 identifying the Primary Key column .</param>
		public TempPpsRessourcenAGPositionenItem(int connId, int belAGPosID, short mandant, int posID) : this()
		{
			// All four key parts are set here, BelAGPosID among them.
			ConnId = connId;
			BelAGPosID = belAGPosID;
			Mandant = mandant;
			PosID = posID;
		}

		/// <summary>
		/// <b>Cloning</b> Initializes a new instance of the <see cref="TempPpsRessourcenAGPositionenItem"/> class.
		/// </summary>
		/// <param name="source">The source item.</param>
		/// <seealso cref="EntityItem.Clone(IEntityItem)"/>
		public TempPpsRessourcenAGPositionenItem(TempPpsRessourcenAGPositionenItem source) : this()
		{
			// Unlike the other items, the clone does not keep its full key: after copying,
			// BelAGPosID is set to 0, so the copy no longer addresses the source row.
			Clone(source);
			// Duplicate primary key fields to new empty default values:
			BelAGPosID = 0; 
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
		/// Gets and sets the BelAGPosID value.<br />
		/// Size: 0. <br />
		/// Type: Int32 (System.Int32). <br />
		/// </summary>
		public Int32 BelAGPosID
		{
			get
			{
				// BelAGPosID is the key part that cloning resets to 0.
				return GetInt32(BelAGPosIDFieldID);
			}
			set
			{
				this[BelAGPosIDFieldID] = value;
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
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the PosID value.<br />
		/// Size: 0. <br />
		/// Type: Int32 (System.Int32). <br />
		/// </summary>
		public Int32 PosID
		{
			get
			{
				return GetInt32(PosIDFieldID);
			}
			set
			{
				this[PosIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the Position value.<br />
		/// Size: 0. <br />
		/// Type: Int16 (System.Int16). <br />
		/// </summary>
		public Int16 Position
		{
			get
			{
				// Position is non-nullable, but it is not part of the key.
				return GetInt16(PositionFieldID);
			}
			set
			{
				this[PositionFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the RessourceTypAg value.<br />
		/// Size: 0. <br />
		/// Type: Int16 (System.Int16). <br />
		/// </summary>
		public Int16 RessourceTypAg
		{
			get
			{
				// RessourceTypAg is non-nullable, yet the resource number stored next to it may be
				// null.
				return GetInt16(RessourceTypAgFieldID);
			}
			set
			{
				this[RessourceTypAgFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the RessourcenummerAg value.<br />
		/// Size: 0. <br />
		/// Type: String (System.String). <br />
		/// </summary>
		public String RessourcenummerAg
		{
			get
			{
				// The resource number is nullable here, unlike Ressourcenummer in the feedback
				// table, where it is part of the key.
				return GetNullableString(RessourcenummerAgFieldID);
			}
			set
			{
				this[RessourcenummerAgFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the RessourcenummerAg value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String RessourcenummerAgValue
		{
			get
			{
				// This is the non-nullable form of RessourcenummerAg.
				return GetString(RessourcenummerAgFieldID);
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
		/// Gets and sets the Dimensionstext value.<br />
		/// Size: 0. <br />
		/// Type: String (System.String). <br />
		/// </summary>
		public String Dimensionstext
		{
			get
			{
				return GetNullableString(DimensionstextFieldID);
			}
			set
			{
				this[DimensionstextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Dimensionstext value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String DimensionstextValue
		{
			get
			{
				return GetString(DimensionstextFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the Leistungsgrad value.<br />
		/// Size: 0. <br />
		/// Type: Decimal (System.Decimal). <br />
		/// </summary>
		public Decimal? Leistungsgrad
		{
			get
			{
				// Leistungsgrad may be null.
				return GetNullableDecimal(LeistungsgradFieldID);
			}
			set
			{
				this[LeistungsgradFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Leistungsgrad value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal LeistungsgradValue
		{
			get
			{
				// LeistungsgradValue cannot show a missing value as null, so calculations using it
				// cannot tell a gap from a stored value.
				return GetDecimal(LeistungsgradFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the Wartezeittext value.<br />
		/// Size: 0. <br />
		/// Type: String (System.String). <br />
		/// </summary>
		public String Wartezeittext
		{
			get
			{
				// The wait time is stored both as text and as a number in Wartezeit, and nothing
				// here keeps the two in step.
				return GetNullableString(WartezeittextFieldID);
			}
			set
			{
				this[WartezeittextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Wartezeittext value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String WartezeittextValue
		{
			get
			{
				return GetString(WartezeittextFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the Wartezeit value.<br />
		/// Size: 0. <br />
		/// Type: Decimal (System.Decimal). <br />
		/// </summary>
		public Decimal? Wartezeit
		{
			get
			{
				// Wartezeit is a nullable decimal and is stored apart from Wartezeittext.
				return GetNullableDecimal(WartezeitFieldID);
			}
			set
			{
				this[WartezeitFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Wartezeit value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal WartezeitValue
		{
			get
			{
				return GetDecimal(WartezeitFieldID);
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
		public override Type EntityType { get {return typeof(TempPpsRessourcenAGPositionenItem);}}

		/// <summary>
		/// Static constructor method. Creates a new <see cref="TempPpsRessourcenAGPositionenItem"/> object with the given key values, bound to the given adapter.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database the item belongs to.</param>
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belAGPosID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="posID"> An Int32 identifying the Primary Key column .</param>
		/// <returns>A new <see cref="TempPpsRessourcenAGPositionenItem"/> object.</returns>
		/// <example>
		/// <code>
		/// 		var adapter = DataAdapter.Current.AcquireEntityAdapter();
		/// 		TempPpsRessourcenAGPositionenItem item = TempPpsRessourcenAGPositionenItem.Create(adapter,/*...,...,...,...*/);
		///			// ...
		/// </code>
		/// </example>
		public static TempPpsRessourcenAGPositionenItem Create(IEntityAdapter adapter, int connId, int belAGPosID, short mandant, int posID)
		{
			// The item is bound to the adapter with all four key parts, but it is not stored yet.
			return new TempPpsRessourcenAGPositionenItem(connId, belAGPosID, mandant, posID) { Adapter = adapter };
		}


		/// <summary>
		/// Static constructor method. Loads a <see cref="TempPpsRessourcenAGPositionenItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belAGPosID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="posID"> An Int32 identifying the Primary Key column .</param>
		/// <returns>An initialized <see cref="TempPpsRessourcenAGPositionenItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsRessourcenAGPositionenItem Fetch(IEntityAdapter adapter, int connId, int belAGPosID, short mandant, int posID)
		{
			// This forwards with a committed read as the default.
			return Fetch(adapter, connId, belAGPosID, mandant, posID, false);
		}


		/// <summary>
		/// Static constructor method. Loads a new <see cref="TempPpsRessourcenAGPositionenItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belAGPosID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="posID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="uncommittedSnapshot">A bool value describing whether the snapshot mode of the data query is &quot;uncommitted&quot;.</param>
		/// <returns>An initialized <see cref="TempPpsRessourcenAGPositionenItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsRessourcenAGPositionenItem Fetch(IEntityAdapter adapter, int connId, int belAGPosID, short mandant, int posID, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIdFieldID, connId);
			// Every key part is added as a clause, so at most one row can match.
			parameters.AddClauseParameter(BelAGPosIDFieldID, belAGPosID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(PosIDFieldID, posID);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Static constructor method. Loads a new <see cref="TempPpsRessourcenAGPositionenItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> object containing the query parameters which define the resulting object.</param>
		/// <returns>An initialized <see cref="TempPpsRessourcenAGPositionenItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsRessourcenAGPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The result is null if no row matches.
			return adapter.Fetch<TempPpsRessourcenAGPositionenItem>(parameters);
		}


		/// <summary>
		/// Deletes the current <see cref="TempPpsRessourcenAGPositionenItem"/> object from the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database which contains the object to be deleted.</param>
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belAGPosID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="posID"> An Int32 identifying the Primary Key column .</param>
		/// <returns><c>true</c> if the delete operation executed successfully; <c>false</c> otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int connId, int belAGPosID, short mandant, int posID)
		{
			// The delete needs all four key parts; no other column is set.
			var item = new TempPpsRessourcenAGPositionenItem(connId, belAGPosID, mandant, posID);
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
