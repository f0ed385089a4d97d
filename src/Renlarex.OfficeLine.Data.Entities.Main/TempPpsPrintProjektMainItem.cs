using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Data item with properties (columns) for the database table "Temp_Pps_Print_Projekt_Main".
	/// </summary>
	/// <seealso cref="TempPpsPrintProjektMainSet"/>
	[Serializable]
	public class TempPpsPrintProjektMainItem : EntityItem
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
		/// Name of the PrintPosType data field. This field is constant.
		/// </summary>
		public const string PrintPosTypeFieldID = "PrintPosType";
		/// <summary>
		/// Name of the Timestamp data field. This field is constant.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";



		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintProjektMainItem"/> class.
		/// </summary>
		///
		public TempPpsPrintProjektMainItem() : base()
		{
		}
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintProjektMainItem"/> class.
		/// </summary>
		///
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		public TempPpsPrintProjektMainItem(int connID, int id) : this()
		{
			// Both key columns are set through their properties, so they go into the same field
			// store that Fetch and Delete build their clauses from.
			ConnID = connID;
			Id = id;
		}

		/// <summary>
		/// <b>Cloning</b> Initializes a new instance of the <see cref="TempPpsPrintProjektMainItem"/> class.
		/// </summary>
		/// <param name="source">The source item.</param>
		/// <seealso cref="EntityItem.Clone(IEntityItem)"/>
		public TempPpsPrintProjektMainItem(TempPpsPrintProjektMainItem source) : this()
		{
			// Clone copies the source fields, including both key columns, so the new item carries
			// the same key as its source and would stand for the same row.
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
				// The key is declared as non-nullable Int32, so a missing value is read through
				// GetInt32 rather than returned as null.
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
		/// Gets and sets the PrintPosType value.<br />
		/// Size: 0. <br />
		/// Type: Int16 (System.Int16). <br />
		/// </summary>
		public Int16? PrintPosType
		{
			get
			{
				// PrintPosType may hold null; PrintPosTypeValue below reads the same field through
				// the non-nullable getter.
				return GetNullableInt16(PrintPosTypeFieldID);
			}
			set
			{
				this[PrintPosTypeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the PrintPosType value as a non-nullable type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 PrintPosTypeValue
		{
			get
			{
				// This reads the same field as PrintPosType but returns a plain Int16, so it gives
				// no way to tell a stored null from a real value.
				return GetInt16(PrintPosTypeFieldID);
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
				// The timestamp is hidden from binding and browsing; it belongs to the row itself
				// and is not a value for users to edit.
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
		public override Type EntityType { get {return typeof(TempPpsPrintProjektMainItem);}}

		/// <summary>
		/// Static constructor method. Creates a new <see cref="TempPpsPrintProjektMainItem"/> object with the given key values, bound to the given adapter.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database the item belongs to.</param>
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		/// <returns>A new <see cref="TempPpsPrintProjektMainItem"/> object.</returns>
		/// <example>
		/// <code>
		/// 		var adapter = DataAdapter.Current.AcquireEntityAdapter();
		/// 		TempPpsPrintProjektMainItem item = TempPpsPrintProjektMainItem.Create(adapter,/*...,...*/);
		///			// ...
		/// </code>
		/// </example>
		public static TempPpsPrintProjektMainItem Create(IEntityAdapter adapter, int connID, int id)
		{
			// The item is only built in memory with its key and bound to the adapter; nothing is
			// written to the table by this call.
			return new TempPpsPrintProjektMainItem(connID, id) { Adapter = adapter };
		}


		/// <summary>
		/// Static constructor method. Loads a <see cref="TempPpsPrintProjektMainItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		/// <returns>An initialized <see cref="TempPpsPrintProjektMainItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsPrintProjektMainItem Fetch(IEntityAdapter adapter, int connID, int id)
		{
			// This forwards with uncommittedSnapshot set to false, the same default the set
			// fetches use.
			return Fetch(adapter, connID, id, false);
		}


		/// <summary>
		/// Static constructor method. Loads a new <see cref="TempPpsPrintProjektMainItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		/// <param name="uncommittedSnapshot">A bool value describing whether the snapshot mode of the data query is &quot;uncommitted&quot;.</param>
		/// <returns>An initialized <see cref="TempPpsPrintProjektMainItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsPrintProjektMainItem Fetch(IEntityAdapter adapter, int connID, int id, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key columns are added as clauses, so the query can match at most the single row
			// with this pair of keys.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IdFieldID, id);
			return Fetch(adapter, parameters);
		}


		/// <summary>
		/// Static constructor method. Loads a new <see cref="TempPpsPrintProjektMainItem"/> object from the current records in the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database from which the data should be acquired.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> object containing the query parameters which define the resulting object.</param>
		/// <returns>An initialized <see cref="TempPpsPrintProjektMainItem"/> object or <c>null</c> if the item was not found.</returns>
		public static TempPpsPrintProjektMainItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Per the documented contract, the result is null when no row matches, so callers must
			// check for null before use.
			return adapter.Fetch<TempPpsPrintProjektMainItem>(parameters);
		}


		/// <summary>
		/// Deletes the current <see cref="TempPpsPrintProjektMainItem"/> object from the database table.
		/// </summary>
		/// <param name="adapter">An <see cref="IEntityAdapter"/> object containing the entity adapter for the database which contains the object to be deleted.</param>
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		/// <returns><c>true</c> if the delete operation executed successfully; <c>false</c> otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int connID, int id)
		{
			// The throwaway item holds only the key, which is all the delete needs to find the
			// row; no fetch comes first.
			var item = new TempPpsPrintProjektMainItem(connID, id);
			// A failed delete is turned into false instead of an exception, so callers must check
			// the result themselves.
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
