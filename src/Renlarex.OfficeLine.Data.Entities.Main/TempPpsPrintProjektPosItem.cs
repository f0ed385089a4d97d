using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Data item with properties (columns) for the database table "Temp_Pps_Print_Projekt_Pos".
	/// </summary>
	/// <seealso cref="TempPpsPrintProjektPosSet"/>
	[Serializable]
	public class TempPpsPrintProjektPosItem : EntityItem
	{
		/// <summary>
		/// Name of the ConnID data field. This field is constant.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// Name of the Id data field. This field is constant.
		/// </summary>
		public const string IdFieldID = "Id";
		/// <summary>
		/// Name of the PosText data field. This field is constant.
		/// </summary>
		public const string PosTextFieldID = "PosText";
		/// <summary>
		/// Name of the Belegsumme data field. This field is constant.
		/// </summary>
		public const string BelegsummeFieldID = "Belegsumme";
		/// <summary>
		/// Name of the Belegnummer data field. This field is constant.
		/// </summary>
		public const string BelegnummerFieldID = "Belegnummer";
		/// <summary>
		/// Name of the Belegdatum data field. This field is constant.
		/// </summary>
		public const string BelegdatumFieldID = "Belegdatum";
		/// <summary>
		/// Name of the Timestamp data field. This field is constant.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";



		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintProjektPosItem"/> class.
		/// </summary>
		///
		public TempPpsPrintProjektPosItem() : base()
		{
		}
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintProjektPosItem"/> class.
		/// </summary>
		///
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		public TempPpsPrintProjektPosItem(int connID, int id) : this()
		{
			// Both key parts are set here; the other columns stay unset until they are assigned.
			ConnID = connID;
			Id = id;
		}

		/// <summary>
		/// <b>Cloning</b> Initializes a new instance of the <see cref="TempPpsPrintProjektPosItem"/> class.
		/// </summary>
		/// <param name="source">The source item.</param>
		/// <seealso cref="EntityItem.Clone(IEntityItem)"/>
		public TempPpsPrintProjektPosItem(TempPpsPrintProjektPosItem source) : this()
		{
			// The clone keeps both key values, so saving it would address the same row as its
			// source.
			Clone(source);
		}

		/// <summary>
		/// Gets and sets the ConnID value.<br />
		/// Size: 0. <br />
		/// Type: Int32 (System.Int32). <br />
		/// </summary>
		public Int32 ConnID
		{
			get
			{
				return GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the Id value.<br />
		/// Size: 0. <br />
		/// Type: Int32 (System.Int32). <br />
		/// </summary>
		public Int32 Id
		{
			get
			{
				return GetInt32(IdFieldID);
			}
			set
			{
				this[IdFieldID] = value;
			}
		}

		/// <summary>
		/// Gets and sets the PosText value.<br />
		/// Size: 0. <br />
		/// Type: String (System.String). <br />
		/// </summary>
		public String PosText
		{
			get
			{
				// PosText may be null; PosTextValue reads the same field through the non-nullable
				// getter.
				return GetNullableString(PosTextFieldID);
			}
			set
			{
				this[PosTextFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the PosText value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String PosTextValue
		{
			get
			{
				// This goes through GetString instead of GetNullableString; what it returns for a
				// stored null depends on that getter.
				return GetString(PosTextFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the Belegsumme value.<br />
		/// Size: 0. <br />
		/// Type: Decimal (System.Decimal). <br />
		/// </summary>
		public Decimal? Belegsumme
		{
			get
			{
				// Belegsumme is a nullable decimal, so a document without a total reads as null
				// rather than as zero.
				return GetNullableDecimal(BelegsummeFieldID);
			}
			set
			{
				this[BelegsummeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Belegsumme value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal BelegsummeValue
		{
			get
			{
				// BelegsummeValue cannot tell a null total from a real amount, so sums built from
				// it treat both the same way.
				return GetDecimal(BelegsummeFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the Belegnummer value.<br />
		/// Size: 0. <br />
		/// Type: String (System.String). <br />
		/// </summary>
		public String Belegnummer
		{
			get
			{
				// Belegnummer is kept as a string, so any number formatting done before the value
				// is stored is kept as it is.
				return GetNullableString(BelegnummerFieldID);
			}
			set
			{
				this[BelegnummerFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Belegnummer value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public String BelegnummerValue
		{
			get
			{
				// This is the non-nullable form of the document number, read through GetString.
				return GetString(BelegnummerFieldID);
			}
		}

		/// <summary>
		/// Gets and sets the Belegdatum value.<br />
		/// Size: 0. <br />
		/// Type: DateTime (System.DateTime). <br />
		/// </summary>
		public DateTime? Belegdatum
		{
			get
			{
				// Belegdatum may be null when a position has no document date.
				return GetNullableDateTime(BelegdatumFieldID);
			}
			set
			{
				this[BelegdatumFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the Belegdatum value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime BelegdatumValue
		{
			get
			{
				// This reads the same field through GetDateTime, so a stored null cannot be told
				// apart from whatever that getter returns.
				return GetDateTime(BelegdatumFieldID);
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
		public override Type EntityType { get {return typeof(TempPpsPrintProjektPosItem);}}

		/// <summary>
		/// Static constructor method. Creates a new <see cref="TempPpsPrintProjektPosItem"/> object with the given key values, bound to the given adapter.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database the item belongs to.</param>
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		/// <returns>A new <see cref="TempPpsPrintProjektPosItem"/> object.</returns>
		/// <example>
		/// <code>
		/// 		var adapter = DataAdapter.Current.AcquireEntityAdapter();
		/// 		TempPpsPrintProjektPosItem item = TempPpsPrintProjektPosItem.Create(adapter,/*...,...*/);
		///			// ...
		/// </code>
		/// </example>
		public static TempPpsPrintProjektPosItem Create(IEntityAdapter adapter, int connID, int id)
		{
			// The new position is bound to the adapter, but it exists only in memory until it is
			// saved.
			return new TempPpsPrintProjektPosItem(connID, id) { Adapter = adapter };
		}


		/// <summary>
		/// Static constructor method. Loads a <see cref="TempPpsPrintProjektPosItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		/// <returns>An initialized <see cref="TempPpsPrintProjektPosItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsPrintProjektPosItem Fetch(IEntityAdapter adapter, int connID, int id)
		{
			// This forwards with a committed read as the default.
			return Fetch(adapter, connID, id, false);
		}


		/// <summary>
		/// Static constructor method. Loads a new <see cref="TempPpsPrintProjektPosItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		/// <param name="uncommittedSnapshot">A bool value describing whether the snapshot mode of the data query is &quot;uncommitted&quot;.</param>
		/// <returns>An initialized <see cref="TempPpsPrintProjektPosItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsPrintProjektPosItem Fetch(IEntityAdapter adapter, int connID, int id, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clauses use the key column constants, so they stay in line with the property
			// setters.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Static constructor method. Loads a new <see cref="TempPpsPrintProjektPosItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> object containing the query parameters which define the resulting object.</param>
		/// <returns>An initialized <see cref="TempPpsPrintProjektPosItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsPrintProjektPosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The result is null if no row matches the clauses.
			return adapter.Fetch<TempPpsPrintProjektPosItem>(parameters);
		}


		/// <summary>
		/// Deletes the current <see cref="TempPpsPrintProjektPosItem"/> object from the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database which contains the object to be deleted.</param>
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		/// <returns><c>true</c> if the delete operation executed successfully; <c>false</c> otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int connID, int id)
		{
			// Only the two key values are set on this item, since the delete locates the row by
			// key alone.
			var item = new TempPpsPrintProjektPosItem(connID, id);
			// IsSucceeded turns the outcome into a bool, so the reason for a failure is not passed
			// on to the caller.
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
