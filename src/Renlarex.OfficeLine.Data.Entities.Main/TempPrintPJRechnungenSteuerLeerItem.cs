using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Provides access to <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerLeerItem">TempPrintPJRechnungenSteuerLeerItem</see> items in the <see cref="Renlarex.OfficeLine.Data.Entities.Main">Renlarex.OfficeLine.Data.Entities.Main</see> database.
	/// </summary>
	[Serializable]
	public class TempPrintPJRechnungenSteuerLeerItem : EntityItem
	{
		#region Properties and Indexers
		/// <summary>
		/// FieldID-value for the ConnID (int) field.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// FieldID-value for the ID (short) field.
		/// </summary>
		public const string IDFieldID = "ID";
		/// <summary>
		/// FieldID-value for the PrintPosID (int) field.
		/// </summary>
		public const string PrintPosIDFieldID = "PrintPosID";
		/// <summary>
		/// FieldID-value for the InfodruckId (int) field.
		/// </summary>
		public const string InfodruckIdFieldID = "InfodruckId";
		/// <summary>
		/// FieldID-value for the InfodruckDatum (DateTime) field.
		/// </summary>
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		/// <summary>
		/// FieldID-value for the Timestamp (byte[]) field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerLeerItem">TempPrintPJRechnungenSteuerLeerItem</see> class.
		/// </summary>
		public TempPrintPJRechnungenSteuerLeerItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerLeerItem">TempPrintPJRechnungenSteuerLeerItem</see> class that copies its property values from the specified <paramref name="source">source</paramref>.
		/// </summary>
		/// <param name="source">A <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerLeerItem">TempPrintPJRechnungenSteuerLeerItem</see> to copy the values from.</param>
		public TempPrintPJRechnungenSteuerLeerItem(TempPrintPJRechnungenSteuerLeerItem source)
		{
			// The copy takes every field value of the source, keys and Timestamp included, so the
			// copy addresses the same row as the source.
			Clone(source);
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerLeerItem">TempPrintPJRechnungenSteuerLeerItem</see> class and sets key field values.
		/// </summary>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="printPosID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public TempPrintPJRechnungenSteuerLeerItem(int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			// These five fields form the whole key; apart from the key, the record stores only
			// Timestamp.
			ConnID									= connID;
			ID										= iD;
			// Unlike the tax rows, there is no Steuercode in the key, so a position has at most
			// one such row per ID.
			PrintPosID								= printPosID;
			InfodruckId								= infodruckId;
			InfodruckDatum							= infodruckDatum;
		}

		/// <summary>
		/// ConnID value for the record (int).
		/// </summary>
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// ID value for the record (short).
		/// </summary>
		public short ID
		{
			get { return GetInt16(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>
		/// PrintPosID value for the record (int).
		/// </summary>
		public int PrintPosID
		{
			get { return GetInt32(PrintPosIDFieldID); }
			set { this[PrintPosIDFieldID] = value; }
		}

		/// <summary>
		/// InfodruckId value for the record (int).
		/// </summary>
		public int InfodruckId
		{
			get { return GetInt32(InfodruckIdFieldID); }
			set { this[InfodruckIdFieldID] = value; }
		}

		/// <summary>
		/// InfodruckDatum value for the record (DateTime).
		/// </summary>
		public DateTime InfodruckDatum
		{
			get { return GetDateTime(InfodruckDatumFieldID); }
			set { this[InfodruckDatumFieldID] = value; }
		}

		/// <summary>
		/// Timestamp value for the record (byte[]).
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is hidden from data binding and browsing, so bound grids never show or
			// edit it.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		/// <summary>
		/// Gets the entity item data type.
		/// </summary>
		public override Type EntityType { 
			// Must name this class so the adapter maps rows to the right item type.
			get { return typeof(TempPrintPJRechnungenSteuerLeerItem); }
		}
		#endregion
		#region Methods, Create, Fetch, Delete
		/// <summary>
		/// Creates a new TempPrintPJRechnungenSteuerLeerItem entity.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="printPosID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static TempPrintPJRechnungenSteuerLeerItem Create(IEntityAdapter adapter, int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			// The item holds only the keys and adapter until the adapter stores it.
			return new TempPrintPJRechnungenSteuerLeerItem(connID, iD, printPosID, infodruckId, infodruckDatum) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch the corresponding TempPrintPJRechnungenSteuerLeerItem entity and by those primary key(s).
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="printPosID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static TempPrintPJRechnungenSteuerLeerItem Fetch(IEntityAdapter adapter, int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			// Shortcut that fetches without snapshot isolation.
			return Fetch(adapter, connID, iD, printPosID, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Fetch the corresponding TempPrintPJRechnungenSteuerLeerItem entity and by those primary key(s).
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="printPosID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		/// <param name="uncommittedSnapshot">Specified whether the data is fetched using a snapshot isolation level. Defaults to <b>false</b>.</param>
		public static TempPrintPJRechnungenSteuerLeerItem Fetch(IEntityAdapter adapter, int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			// All five keys go into the clause, so at most the row with exactly these keys
			// matches.
			QueryParameterList parameters				= new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(PrintPosIDFieldID, printPosID);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch TempPrintPJRechnungenSteuerLeerItem entity by using the specified set of parameters.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> value.</param>
		public static TempPrintPJRechnungenSteuerLeerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The query is built entirely by the caller; what comes back for zero or several
			// matches depends on the adapter.
			return adapter.Fetch<TempPrintPJRechnungenSteuerLeerItem>(parameters);
		}

		/// <summary>
		/// Delete a <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintPJRechnungenSteuerLeerItem">TempPrintPJRechnungenSteuerLeerItem</see> entity.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="printPosID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, short iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			// A bare instance holding the five key fields is enough for the delete; no row is read
			// first.
			TempPrintPJRechnungenSteuerLeerItem instance					= new TempPrintPJRechnungenSteuerLeerItem(connID, iD, printPosID, infodruckId, infodruckDatum);
			// A failed delete is reported as false rather than thrown.
			return adapter.TryDelete(instance).IsSucceeded;
		}
		#endregion
		#region Updating and Constraints
		/// <summary>
		/// Updates constrained field values within the parent entity for the specified child entity.
		/// </summary>
		/// <param name="childEntity">An <see cref="IEntityItem"/> value.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
