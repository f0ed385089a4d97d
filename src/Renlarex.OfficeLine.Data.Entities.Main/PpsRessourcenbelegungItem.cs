using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the entity <see cref="PpsRessourcenbelegung"/> and all of its columns.
	/// </summary>
	[Serializable()]
	public class PpsRessourcenbelegungItem : EntityItem
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenbelegungItem"/> class.
		/// </summary>
		public PpsRessourcenbelegungItem()
			 : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenbelegungItem"/> class.
		/// </summary>
		/// <param name="belegungID">The primary key value.</param>
		/// <param name="mandant">The primary key value.</param>
		public PpsRessourcenbelegungItem(int belegungID, System.Int16 mandant)
		{
			// BelegungID and Mandant form the composite key. BelAgPosID and BelPosId are plain
			// fields, not part of it.
			this.BelegungID = belegungID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenbelegungItem"/> class.
		/// </summary>
		/// <remarks>Primarily used by <see cref="PpsRessourcenbelegungItem.Clone()"/> to perform a deep copy.</remarks>
		public PpsRessourcenbelegungItem(PpsRessourcenbelegungItem source)
		{
			// Copies all fields including BelegungID and Mandant, so the copy carries the same key
			// as the source.
			Clone(source);
		}

		#endregion

		#region Public Properties

		#region BelAgPosID

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `BelAgPosID`.
		/// </summary>
		public System.Int32 BelAgPosID
		{
			// Non-nullable Int32; unlike BelPosID on the positions entity, there is no nullable
			// form here.
			get { return (System.Int32)GetInt32(BelAgPosIDFieldID); }
			set { this[BelAgPosIDFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `BelAgPosID`.
		/// </summary>
		public const string BelAgPosIDFieldID = "BelAgPosID";

		#endregion

		#region BelPosId

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `BelPosId`.
		/// </summary>
		public System.Int32 BelPosId
		{
			get { return (System.Int32)GetInt32(BelPosIdFieldID); }
			set { this[BelPosIdFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `BelPosId`.
		/// </summary>
		public const string BelPosIdFieldID = "BelPosId";

		#endregion

		#region BelegungID

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `BelegungID`.
		/// </summary>
		public System.Int32 BelegungID
		{
			// Key part together with Mandant.
			get { return (System.Int32)GetInt32(BelegungIDFieldID); }
			set { this[BelegungIDFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `BelegungID`.
		/// </summary>
		public const string BelegungIDFieldID = "BelegungID";

		#endregion

		#region Mandant

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `Mandant`.
		/// </summary>
		public System.Int16 Mandant
		{
			get { return (System.Int16)GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Mandant`.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		#endregion

		#region Belegungsstart

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `Belegungsstart`.
		/// </summary>
		public System.DateTime Belegungsstart
		{
			// Non-nullable, while BelegungsEnde may be null, so a slot can have a start without an
			// end.
			get { return (System.DateTime)GetDateTime(BelegungsstartFieldID); }
			set { this[BelegungsstartFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Belegungsstart`.
		/// </summary>
		public const string BelegungsstartFieldID = "Belegungsstart";

		#endregion

		#region BelegungsEnde

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `BelegungsEnde`.
		/// </summary>
		public Nullable<System.DateTime> BelegungsEnde
		{
			// Null when no end is stored. Check this property before reading BelegungsEndeValue.
			get { return (Nullable<System.DateTime>)GetNullableDateTime(BelegungsEndeFieldID); }
			set { this[BelegungsEndeFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenbelegung"/> value, indicating the `BelegungsEnde`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.DateTime BelegungsEndeValue
		{
			get { return (System.DateTime)GetDateTime(BelegungsEndeFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `BelegungsEnde`.
		/// </summary>
		public const string BelegungsEndeFieldID = "BelegungsEnde";

		#endregion

		#region DauerSekunden

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `DauerSekunden`.
		/// </summary>
		public Nullable<System.Decimal> DauerSekunden
		{
			// Duration as a decimal number of seconds, e.g. 90.5 for a minute and a half. May be
			// null.
			get { return (Nullable<System.Decimal>)GetNullableDecimal(DauerSekundenFieldID); }
			set { this[DauerSekundenFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenbelegung"/> value, indicating the `DauerSekunden`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal DauerSekundenValue
		{
			get { return (System.Decimal)GetDecimal(DauerSekundenFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `DauerSekunden`.
		/// </summary>
		public const string DauerSekundenFieldID = "DauerSekunden";

		#endregion

		#region RessourceTyp

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `RessourceTyp`.
		/// </summary>
		public System.Int16 RessourceTyp
		{
			get { return (System.Int16)GetInt16(RessourceTypFieldID); }
			set { this[RessourceTypFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `RessourceTyp`.
		/// </summary>
		public const string RessourceTypFieldID = "RessourceTyp";

		#endregion

		#region Ressourcenummer

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `Ressourcenummer`.
		/// </summary>
		public System.String Ressourcenummer
		{
			// Read as a non-nullable string, unlike the nullable RessourcenummerAg of the
			// positions entity.
			get { return (System.String)GetString(RessourcenummerFieldID); }
			set { this[RessourcenummerFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Ressourcenummer`.
		/// </summary>
		public const string RessourcenummerFieldID = "Ressourcenummer";

		#endregion

		#region BelId

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `BelId`.
		/// </summary>
		public System.Int32 BelId
		{
			get { return (System.Int32)GetInt32(BelIdFieldID); }
			set { this[BelIdFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `BelId`.
		/// </summary>
		public const string BelIdFieldID = "BelId";

		#endregion

		#region WartezeitSekunden

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `WartezeitSekunden`.
		/// </summary>
		public Nullable<System.Decimal> WartezeitSekunden
		{
			// Waiting time in seconds as a decimal. It is separate from DauerSekunden and may be
			// null.
			get { return (Nullable<System.Decimal>)GetNullableDecimal(WartezeitSekundenFieldID); }
			set { this[WartezeitSekundenFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsRessourcenbelegung"/> value, indicating the `WartezeitSekunden`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Decimal WartezeitSekundenValue
		{
			get { return (System.Decimal)GetDecimal(WartezeitSekundenFieldID); }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `WartezeitSekunden`.
		/// </summary>
		public const string WartezeitSekundenFieldID = "WartezeitSekunden";

		#endregion

		#region Belegungstatus

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `Belegungstatus`.
		/// </summary>
		public System.Int16 Belegungstatus
		{
			// Plain Int16 status code; this class gives its values no meaning.
			get { return (System.Int16)GetInt16(BelegungstatusFieldID); }
			set { this[BelegungstatusFieldID] = value; }
		}
		/// <summary>
		/// Indicates the column identifier used to reference the data field `Belegungstatus`.
		/// </summary>
		public const string BelegungstatusFieldID = "Belegungstatus";

		#endregion

		#region Timestamp

		/// <summary>
		/// Gets or sets the <see cref="PpsRessourcenbelegung"/> value, indicating the `Timestamp`.
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public System.Byte[] Timestamp
		{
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
			get { return typeof(PpsRessourcenbelegungItem); }
		}

		#endregion

		#region Entity Methods

		/// <summary>
		/// Creates a new instance of the <see cref="PpsRessourcenbelegungItem"/> class and populates it with the specified values.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="belegungID">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <returns>If successful, an <see cref="PpsRessourcenbelegungItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenbelegungItem Create(IEntityAdapter adapter, int belegungID, System.Int16 mandant)
		{
			// Builds the item in memory with its key and adapter; nothing is saved here.
			return new PpsRessourcenbelegungItem(belegungID, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenbelegung"/> entity with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="belegungID">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenbelegungItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenbelegungItem Fetch(IEntityAdapter adapter, int belegungID, System.Int16 mandant)
		{
			// Same as the four-argument overload with uncommittedSnapshot false.
			return Fetch(adapter, belegungID, mandant, false);
		}

		/// <summary>
		/// Queries the database for a row of the <see cref="PpsRessourcenbelegung"/> entity with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="belegungID">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> the underlying isolation level attribute of the SQL query is set to <c>Snapshot</c> (this parameter is not supported by all database engines).</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenbelegungItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenbelegungItem Fetch(IEntityAdapter adapter, System.Int32 belegungID, System.Int16 mandant, bool uncommittedSnapshot)
		{
			// Both key columns go into the where clause, so at most one row is meant to match.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BelegungIDFieldID, belegungID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a query against the database and returns an <see cref="PpsRessourcenbelegungItem"/> class, with the specified where clause.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="parameters">A collection of parameters which contains predicates for filtering the data.</param>
		/// <returns>If successful and the item is found, a populated <see cref="PpsRessourcenbelegungItem"/> object; otherwise a null reference (<c>Nothing</c> in Visual Basic.NET).</returns>
		public static PpsRessourcenbelegungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsRessourcenbelegungItem>(parameters);
		}

		/// <summary>
		/// Deletes the database row with the specified primary key.
		/// </summary>
		/// <param name="adapter">An instance of the current database adapter.</param>
		/// <param name="belegungID">The row's primary key.</param>
		/// <param name="mandant">The row's primary key.</param>
		/// <returns>
		///   <c>true</c> if the delete operation was successful; otherwise <c>false</c>.
		/// </returns>
		public static bool Delete(IEntityAdapter adapter, int belegungID, System.Int16 mandant)
		{
			// Only the key fields are set; they identify the row for TryDelete.
			PpsRessourcenbelegungItem item = new PpsRessourcenbelegungItem(belegungID, mandant);
			var status = adapter.TryDelete(item);
			// A failed delete is reported as false from the returned status.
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
