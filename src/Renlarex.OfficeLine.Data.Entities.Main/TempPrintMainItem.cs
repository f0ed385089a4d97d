using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Provides access to <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintMainItem">TempPrintMainItem</see> items in the <see cref="Renlarex.OfficeLine.Data.Entities.Main">Renlarex.OfficeLine.Data.Entities.Main</see> database.
	/// </summary>
	[Serializable]
	public class TempPrintMainItem : EntityItem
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
		/// FieldID-value for the InfodruckId (int) field.
		/// </summary>
		public const string InfodruckIdFieldID = "InfodruckId";
		/// <summary>
		/// FieldID-value for the InfodruckDatum (DateTime) field.
		/// </summary>
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		/// <summary>
		/// FieldID-value for the PrintPosType (short) field.
		/// </summary>
		public const string PrintPosTypeFieldID = "PrintPosType";
		/// <summary>
		/// FieldID-value for the lfdSumme (decimal) field.
		/// </summary>
		public const string lfdSummeFieldID = "lfdSumme";
		/// <summary>
		/// FieldID-value for the Seitenumbruch (short) field.
		/// </summary>
		public const string SeitenumbruchFieldID = "Seitenumbruch";
		/// <summary>
		/// FieldID-value for the Anzahlung (short) field.
		/// </summary>
		public const string AnzahlungFieldID = "Anzahlung";
		/// <summary>
		/// FieldID-value for the Timestamp (byte[]) field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintMainItem">TempPrintMainItem</see> class.
		/// </summary>
		public TempPrintMainItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintMainItem">TempPrintMainItem</see> class that copies its property values from the specified <paramref name="source">source</paramref>.
		/// </summary>
		/// <param name="source">A <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintMainItem">TempPrintMainItem</see> to copy the values from.</param>
		public TempPrintMainItem(TempPrintMainItem source)
		{
			// The copy takes every field value of the source, keys and Timestamp included, so the
			// copy addresses the same row as the source.
			Clone(source);
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintMainItem">TempPrintMainItem</see> class and sets key field values.
		/// </summary>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public TempPrintMainItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// These four fields form the key used by Fetch, Delete and FindItem; a row is
			// identified only when all four are set.
			ConnID									= connID;
			ID										= iD;
			InfodruckId								= infodruckId;
			InfodruckDatum							= infodruckDatum;
		}

		/// <summary>
		/// ConnID value for the record (int).
		/// </summary>
		public int ConnID
		{
			// Reads through the generic field store by the ConnIDFieldID name, so the constant
			// must match the column name exactly.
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
		/// PrintPosType value for the record (nullable short).
		/// </summary>
		public short? PrintPosType
		{
			// Returns null when the field holds no value; the not-null PrintPosTypeValue reads the
			// same field for binding.
			get { return GetNullableInt16(PrintPosTypeFieldID); }
			set { this[PrintPosTypeFieldID] = value; }
		}
		/// <summary>
		/// PrintPosType value for the record (short).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="PrintPosType">PrintPosType</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short PrintPosTypeValue
		{
			// Read-only: writes go through PrintPosType, and this getter never returns null for a
			// missing value.
			get { return GetInt16(PrintPosTypeFieldID); }
		}

		/// <summary>
		/// lfdSumme value for the record (nullable decimal).
		/// </summary>
		public decimal? LfdSumme
		{
			// The property is named LfdSumme, but the field constant keeps the lower-case name
			// lfdSumme used for the column.
			get { return GetNullableDecimal(lfdSummeFieldID); }
			set { this[lfdSummeFieldID] = value; }
		}
		/// <summary>
		/// lfdSumme value for the record (decimal).
		/// </summary>
		/// <remarks>This property is meant for data binding purposes. It is a not-null-version of the <see cref="LfdSumme">LfdSumme</see> property.</remarks>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal LfdSummeValue
		{
			// Not-null view of lfdSumme for data binding; it has no setter, so values are written
			// through LfdSumme.
			get { return GetDecimal(lfdSummeFieldID); }
		}

		/// <summary>
		/// Seitenumbruch value for the record (short).
		/// </summary>
		public short Seitenumbruch
		{
			get { return GetInt16(SeitenumbruchFieldID); }
			set { this[SeitenumbruchFieldID] = value; }
		}

		/// <summary>
		/// Anzahlung value for the record (boolean).
		/// </summary>
		public bool Anzahlung
		{
			// The field is stored as a short and read as a bool: any nonzero value, including -1,
			// reads as true and only 0 reads as false.
			get { return Convert.ToBoolean(GetInt16(AnzahlungFieldID)); }
			set
			{
				// True is written as -1 and false as 0, so the stored value stays a short;
				// anything reading the column directly must treat -1 as true.
				if ( value == true )
					this[AnzahlungFieldID] = (short)-1;
				else
					this[AnzahlungFieldID] = (short)0;
			}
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
			get { return typeof(TempPrintMainItem); }
		}
		#endregion
		#region Methods, Create, Fetch, Delete
		/// <summary>
		/// Creates a new TempPrintMainItem entity.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static TempPrintMainItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The new item only has its keys and adapter set; nothing is written until the adapter
			// stores it.
			return new TempPrintMainItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch the corresponding TempPrintMainItem entity and by those primary key(s).
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static TempPrintMainItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Shortcut that fetches without snapshot isolation.
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Fetch the corresponding TempPrintMainItem entity and by those primary key(s).
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		/// <param name="uncommittedSnapshot">Specified whether the data is fetched using a snapshot isolation level. Defaults to <b>false</b>.</param>
		public static TempPrintMainItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			// All four key fields go into the clause, so at most the row with exactly these keys
			// matches, including the exact InfodruckDatum value.
			QueryParameterList parameters				= new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch TempPrintMainItem entity by using the specified set of parameters.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> value.</param>
		public static TempPrintMainItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The query is built entirely by the caller; what comes back for zero or several
			// matches depends on the adapter.
			return adapter.Fetch<TempPrintMainItem>(parameters);
		}

		/// <summary>
		/// Delete a <see cref="Renlarex.OfficeLine.Data.Entities.Main.TempPrintMainItem">TempPrintMainItem</see> entity.
		/// </summary>
		/// <param name="adapter">a <see cref="Renlarex.OfficeLine.Data.IEntityAdapter">IEntityAdapter</see> instance.</param>
		/// <param name="connID">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="iD">a <see cref="System.Int16">short</see> value.</param>
		/// <param name="infodruckId">a <see cref="System.Int32">integer</see> value.</param>
		/// <param name="infodruckDatum">a <see cref="System.DateTime">DateTime</see> value.</param>
		public static bool Delete(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Delete needs only the keys, so a bare instance holding the four key fields is built
			// and no row is read first.
			TempPrintMainItem instance					= new TempPrintMainItem(connID, iD, infodruckId, infodruckDatum);
			// A failed delete is reported as false rather than thrown, so callers must check the
			// result.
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
