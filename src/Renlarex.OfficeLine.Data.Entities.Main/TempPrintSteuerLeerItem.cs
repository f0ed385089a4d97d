namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Data;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;

	#region TempPrintSteuerLeerItem class

	/// <summary>
	///  represents a record of the TempPrintSteuerLeer database table.
	/// </summary>
	[Serializable]
	public class TempPrintSteuerLeerItem : EntityItem
	{

		/// <summary>
		/// The identifier of the ConnID field.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";

		/// <summary>
		/// The identifier of the ID field.
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// The identifier of the InfodruckId field.
		/// </summary>
		public const string InfodruckIdFieldID = "InfodruckId";

		/// <summary>
		/// The identifier of the InfodruckDatum field.
		/// </summary>
		public const string InfodruckDatumFieldID = "InfodruckDatum";

		/// <summary>
		/// The identifier of the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the TempPrintSteuerLeerItem class.
		/// </summary>
		public TempPrintSteuerLeerItem()
		: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the TempPrintSteuerLeerItem class.
		/// </summary>
		public TempPrintSteuerLeerItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// This table holds only key columns, so a record carries no data beyond the fact that
			// it exists.
			this.ConnID = connID;
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}

		/// <summary>
		/// Initializes a new instance of the TempPrintSteuerLeerItem class.
		/// </summary>
		/// <param name="source">The source to copy the column values from.</param>
		public TempPrintSteuerLeerItem(TempPrintSteuerLeerItem source)
		{
			// Copies the column values of source into this instance rather than sharing the source
			// object.
			this.Clone(source);
		}

		/// <summary>
		/// Gets/sets the value of the ConnID field.
		/// </summary>		
		public int ConnID
		{
			get { return this.GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the value of the ID field.
		/// </summary>		
		public short ID
		{
			// ID is a short, so a line number above 32767 cannot be stored in this key column.
			get { return this.GetInt16(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the value of the InfodruckId field.
		/// </summary>		
		public int InfodruckId
		{
			get { return this.GetInt32(InfodruckIdFieldID); }
			set { this[InfodruckIdFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the value of the InfodruckDatum field.
		/// </summary>		
		public DateTime InfodruckDatum
		{
			// InfodruckDatum is part of the key, so a fetch or delete must pass exactly the stored
			// date and time, not just the day.
			get { return this.GetDateTime(InfodruckDatumFieldID); }
			set { this[InfodruckDatumFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the value of the Timestamp field.
		/// </summary>		
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is hidden from data binding and the designer, so bound grids and forms
			// never show or edit it.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the System.Type object to identify the Entity type this item is assigned for.
		/// The Entity type is used by the object framework to initialize values of the assigned ObjectController(EntityController) type instance
		/// </summary>
		public override Type EntityType
		{
			get	{ return typeof(TempPrintSteuerLeerItem); }
		}

		/// <summary>
		/// Create instance of the TempPrintSteuerLeerItem class that will be associated with the given adapter.
		/// </summary>
		public static TempPrintSteuerLeerItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Only the key columns are set; the item is associated with the adapter but nothing is
			// written to the store here.
			TempPrintSteuerLeerItem entity = new TempPrintSteuerLeerItem(connID, iD, infodruckId, infodruckDatum);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintSteuerLeerItem class.
		/// </summary>
		public static TempPrintSteuerLeerItem Fetch (IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Passes false, so this overload never asks for an uncommitted snapshot.
			return Fetch (adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Fetches a new or the committed instance of the TempPrintSteuerLeerItem class.
		/// </summary>
		public static TempPrintSteuerLeerItem Fetch (IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// Set before the clause parameters are added so the whole query runs with the
			// requested snapshot mode.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key columns are added as clauses, so the fetch matches at most the one
			// record with that full key.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintSteuerLeerItem class.
		/// </summary>
		public static TempPrintSteuerLeerItem Fetch (IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintSteuerLeerItem>(parameters);
		}

		/// <summary>
		/// Deletes a TempPrintSteuerLeerItem instance from persistent store
		/// </summary>
		public static bool Delete (IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// A throwaway item carrying only the key is built so the adapter can locate the record
			// to delete; no fetch happens first.
			TempPrintSteuerLeerItem entity = new TempPrintSteuerLeerItem (connID, iD, infodruckId, infodruckDatum);
			// Failure is reported as false instead of an exception, so callers must check the
			// result.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>
		/// The method is called when a child entity that is associated with this entity has been successfully saved. It allows
		/// inherited classes to reflect data that was constraint by the child entity in the database (identity columns etc.).
		/// </summary>
		/// <param name="childEntity">The saved child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	#endregion


}
