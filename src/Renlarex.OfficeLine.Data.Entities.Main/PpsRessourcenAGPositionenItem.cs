using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the entity <see cref="PpsRessourcenAGPositionen"/> and all of its columns.
	/// </summary>
	[Serializable()]
	public class PpsRessourcenAGPositionenItem : EntityItem
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenAGPositionenItem"/> class.
		/// </summary>
		public PpsRessourcenAGPositionenItem()
			 : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenAGPositionenItem"/> class.
		/// </summary>
		/// <param name="belAGPosID">The primary key value.</param>
		/// <param name="mandant">The primary key value.</param>
		public PpsRessourcenAGPositionenItem(int belAGPosID, System.Int16 mandant)
		{
			// Both values form the composite key, so a row is only identified when BelAGPosID and
			// Mandant are both set.
			this.BelAGPosID = belAGPosID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenAGPositionenItem"/> class.
		/// </summary>
		/// <remarks>Primarily used by <see cref="PpsRessourcenAGPositionenItem.Clone()"/> to perform a deep copy.</remarks>
		public PpsRessourcenAGPositionenItem(PpsRessourcenAGPositionenItem source)
		{
			// Copies every field of the source, including its key, before the key is reset below.
			Clone(source);

			// Reset the primary key field
			BelAGPosID = 0;
		}

		#endregion

		#region Public Properties

		#region BelAGPosID

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `BelAGPosID`.
		/// </summary>
		public System.Int32 BelAGPosID
		{
			// Part of the composite key together with Mandant. A new item made with the clone
			// constructor reads 0 here.
			get { return (System.Int32)GetInt32(BelAGPosIDFieldID); }
			set { this[BelAGPosIDFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `BelAGPosID`.
		/// </summary>
		public const string BelAGPosIDFieldID = "BelAGPosID";

		#endregion

		#region Mandant

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Mandant`.
		/// </summary>
		public System.Int16 Mandant
		{
			// The client company. It is part of every key and filter in these entities, so rows of
			// different companies never match each other.
			get { return (System.Int16)GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Mandant`.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		#endregion

		#region BelPosID

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `BelPosID`.
		/// </summary>
		public Nullable<System.Int32> BelPosID
		{
			// May be null. Use BelPosIDValue only where a non-null value is expected; the nullable
			// form is the one to test for a missing value.
			get { return (Nullable<System.Int32>)GetNullableInt32(BelPosIDFieldID); }
			set { this[BelPosIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `BelPosID`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Int32 BelPosIDValue
		{
			// Reads the same column as BelPosID but as a plain Int32, for callers that need a
			// value rather than a nullable.
			get { return (System.Int32)GetInt32(BelPosIDFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `BelPosID`.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		#endregion

		#region Position

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Position`.
		/// </summary>
		public System.Int16 Position
		{
			get { return (System.Int16)GetInt16(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Position`.
		/// </summary>
		public const string PositionFieldID = "Position";

		#endregion

		#region RessourceTypAg

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `RessourceTypAg`.
		/// </summary>
		public System.Int16 RessourceTypAg
		{
			get { return (System.Int16)GetInt16(RessourceTypAgFieldID); }
			set { this[RessourceTypAgFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `RessourceTypAg`.
		/// </summary>
		public const string RessourceTypAgFieldID = "RessourceTypAg";

		#endregion

		#region RessourcenummerAg

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `RessourcenummerAg`.
		/// </summary>
		public System.String RessourcenummerAg
		{
			// May be null, unlike the resource number of a scheduled time slot, which is read as a
			// non-nullable string.
			get { return (System.String)GetNullableString(RessourcenummerAgFieldID); }
			set { this[RessourcenummerAgFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `RessourcenummerAg`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String RessourcenummerAgValue
		{
			get { return (System.String)GetString(RessourcenummerAgFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `RessourcenummerAg`.
		/// </summary>
		public const string RessourcenummerAgFieldID = "RessourcenummerAg";

		#endregion

		#region Matchcode

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Matchcode`.
		/// </summary>
		public System.String Matchcode
		{
			get { return (System.String)GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Matchcode`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String MatchcodeValue
		{
			get { return (System.String)GetString(MatchcodeFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Matchcode`.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";

		#endregion

		#region Dimensionstext

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Dimensionstext`.
		/// </summary>
		public System.String Dimensionstext
		{
			get { return (System.String)GetNullableString(DimensionstextFieldID); }
			set { this[DimensionstextFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Dimensionstext`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String DimensionstextValue
		{
			get { return (System.String)GetString(DimensionstextFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Dimensionstext`.
		/// </summary>
		public const string DimensionstextFieldID = "Dimensionstext";

		#endregion

		#region IstMainAGPos

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `IstMainAGPos`.
		/// </summary>
		public bool IstMainAGPos
		{
			// Any non-zero stored value reads as true, not only the -1 this setter writes.
			get { return System.Convert.ToBoolean(GetInt16(IstMainAGPosFieldID)); }
			// The column holds Int16 rather than bit: true is written as -1 and false as 0, so the
			// stored values stay -1 or 0 when set through this property.
			set { if (value) { this[IstMainAGPosFieldID] = (System.Int16)(-1); } else { this[IstMainAGPosFieldID] = (System.Int16)0; } }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `IstMainAGPos`.
		/// </summary>
		public const string IstMainAGPosFieldID = "IstMainAGPos";

		#endregion

		#region Leistungsgrad

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Leistungsgrad`.
		/// </summary>
		public Nullable<System.Decimal> Leistungsgrad
		{
			// May be null. Null and 0 stay distinct here, while the Value form below always yields
			// a plain decimal.
			get { return (Nullable<System.Decimal>)GetNullableDecimal(LeistungsgradFieldID); }
			set { this[LeistungsgradFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Leistungsgrad`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal LeistungsgradValue
		{
			get { return (System.Decimal)GetDecimal(LeistungsgradFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Leistungsgrad`.
		/// </summary>
		public const string LeistungsgradFieldID = "Leistungsgrad";

		#endregion

		#region Wartezeittext

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Wartezeittext`.
		/// </summary>
		public System.String Wartezeittext
		{
			get { return (System.String)GetNullableString(WartezeittextFieldID); }
			set { this[WartezeittextFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Wartezeittext`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.String WartezeittextValue
		{
			get { return (System.String)GetString(WartezeittextFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Wartezeittext`.
		/// </summary>
		public const string WartezeittextFieldID = "Wartezeittext";

		#endregion

		#region Wartezeit

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Wartezeit`.
		/// </summary>
		public Nullable<System.Decimal> Wartezeit
		{
			// May be null. Wartezeittext is a separate column; the two are not kept in step by
			// this class.
			get { return (Nullable<System.Decimal>)GetNullableDecimal(WartezeitFieldID); }
			set { this[WartezeitFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Wartezeit`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal WartezeitValue
		{
			get { return (System.Decimal)GetDecimal(WartezeitFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Wartezeit`.
		/// </summary>
		public const string WartezeitFieldID = "Wartezeit";

		#endregion

		#region Timestamp

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenAGPositionen"/> value, indicating the `Timestamp`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Byte[] Timestamp
		{
			// Raw bytes of the Timestamp column. Hidden from data binding and the property
			// browser.
			get { return (System.Byte[])GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Timestamp`.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion
		#endregion

		#region Meta Data

		/// <summary>
		/// Gets the type of the underlying <see cref="IEntity"/> class.
		/// </summary>
		public override Type EntityType
		{
			// Reports the item type itself, which the adapter's generic Fetch and TryDelete work
			// with.
			get { return typeof(PpsRessourcenAGPositionenItem); }
		}

		#endregion

		#region Entity Methods

		/// <summary>
		/// Creates a new instance of the <see cref="PpsRessourcenAGPositionenItem"/> class and populates it with the specified values.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="belAGPosID">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <returns>If successful, an <see cref="PpsRessourcenAGPositionenItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenAGPositionenItem Create(IEntityAdapter adapter, int belAGPosID, System.Int16 mandant)
		{
			// Builds the item in memory and attaches the adapter; no database row is read or
			// written here.
			return new PpsRessourcenAGPositionenItem(belAGPosID, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenAGPositionen"/> entity with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="belAGPosID">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenAGPositionenItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenAGPositionenItem Fetch(IEntityAdapter adapter, int belAGPosID, System.Int16 mandant)
		{
			// Same as the four-argument overload with uncommittedSnapshot false.
			return Fetch(adapter, belAGPosID, mandant, false);
		}

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenAGPositionen"/> entity with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="belAGPosID">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> the underlying isolation level attribute of the SQL query is set to <c>Snapshot</c> (this parameter is not supported by all database engines).</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenAGPositionenItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenAGPositionenItem Fetch(IEntityAdapter adapter, System.Int32 belAGPosID, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// Both key columns go into the where clause, so at most the one row with this
			// composite key is meant to match.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BelAGPosIDFieldID, belAGPosID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a query against the database and returns an <see cref="PpsRessourcenAGPositionenItem"/> class, with the specified where clause.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="parameters">A collection of parameters which contains predicates for filtering the data.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenAGPositionenItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenAGPositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns what the adapter yields; per the contract above this is null when no row
			// matches.
			return adapter.Fetch<PpsRessourcenAGPositionenItem>(parameters);
		}

		/// <summary>
		/// Deletes the database row with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="belAGPosID">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <returns>
		///   <c>true</c> if the delete operation was successful; otherwise <c>false</c>.
		/// </returns>
		public static bool Delete(IEntityAdapter adapter, int belAGPosID, System.Int16 mandant)
		{
			// Only the key fields are set on this item; it exists solely to tell TryDelete which
			// row to remove.
			PpsRessourcenAGPositionenItem item = new PpsRessourcenAGPositionenItem(belAGPosID, mandant);
			var status = adapter.TryDelete(item);
			// Reports the outcome as a bool, so a failed delete comes back as false from the
			// returned status.
			return status.IsSucceeded;
		}

		/// <summary>
		/// This method is called whenever a child entity has been saved, such as the creation of a foreign key relationship,
		/// which enables parent entities to record necessary information regarding the child without forcing a complete reload of the entity.
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// No dependencies
		}
		#endregion
	}
}
