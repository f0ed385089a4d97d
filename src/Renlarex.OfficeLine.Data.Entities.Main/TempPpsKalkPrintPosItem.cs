using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

/*----------------------------------------------------------------------------------
 * Basisklasse: EntityItem
 * Beschreibung: Drucktabelle Positionen: Underpos
 * Namespace: Renlarex.OfficeLine.Data.Entities.Main
 *----------------------------------------------------------------------------------*/
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Summary description for TempPpsKalkPrintPosItem
	/// </summary>
	[Serializable()]
	public class TempPpsKalkPrintPosItem : EntityItem
	{
		#region FieldIDs

		/// <summary>
		/// The field IDs are the column names the adapter reads and writes, and the Fetch and
		/// Delete helpers use them to build their clauses. Renaming one without the column breaks
		/// every accessor that uses it.
		/// </summary>
		public const string ConnIdFieldID = "ConnId";
		public const string IDFieldID = "ID";
		public const string ObjektIdFieldID = "ObjektId";
		public const string PositionFieldID = "Position";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string PlatzhalterwertFieldID = "Platzhalterwert";
		public const string WertFieldID = "Wert";
		public const string TimestampFieldID = "Timestamp";

		#endregion FieldIDs

		#region Constructors

		public TempPpsKalkPrintPosItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="T:TempPpsKalkPrintPosItem"/> class.
		/// </summary>
		/// <param name="connId">ConnId.</param>
		/// <param name="iD">ID.</param>
		public TempPpsKalkPrintPosItem( int connId, int iD )
		{
			// ConnId and ID together form the key that Fetch, Delete and FindItem use, so a row is
			// identified only by both.
			ConnId = connId;
			ID = iD;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="T:TempPpsKalkPrintPosItem"/> class.
		/// </summary>
		/// <param name="source">Zu klonendes Objekt.</param>
		public TempPpsKalkPrintPosItem( TempPpsKalkPrintPosItem source )
		{
			// Clone copies the source's field values into this instance. This constructor does not
			// set the Adapter property from the source.
			Clone(source);
		}

		#endregion Constructors

		#region Properties

		public int ConnId
		{
			// GetInt32 reads the field as a non-nullable int, so key and object fields are treated
			// as always present.
			get { return GetInt32(ConnIdFieldID); }
			set { this[ConnIdFieldID] = value; }
		}
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		public int ObjektId
		{
			get { return GetInt32(ObjektIdFieldID); }
			set { this[ObjektIdFieldID] = value; }
		}
		
		/// <summary>
		/// Positionsnummer
		/// </summary>
		public int? Position
		{
			// Position is nullable, so an unset position is kept distinct from position zero.
			get { return GetNullableInt32(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int PositionValue
		{
			// PositionValue reads the same field without the nullable wrapper. It is hidden from
			// data binding so that bound controls use the nullable Position.
			get { return GetInt32(PositionFieldID); }
		}

		public string Bezeichnung
		{
			// The text properties come in pairs: this getter keeps null, and the matching Value
			// getter returns the field through GetString.
			get { return GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BezeichnungValue
		{
			get { return GetString(BezeichnungFieldID); }
		}

		public string Platzhalterwert
		{
			get { return GetNullableString(PlatzhalterwertFieldID); }
			set { this[PlatzhalterwertFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PlatzhalterwertValue
		{
			get { return GetString(PlatzhalterwertFieldID); }
		}

		public string Wert
		{
			get { return GetNullableString(WertFieldID); }
			set { this[WertFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string WertValue
		{
			get { return GetString(WertFieldID); }
		}

		#endregion Properties

		#region Extended Properties

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The timestamp is hidden from data binding and display but can still be set, so it
			// travels with the entity.
			get { return GetBytes( TimestampFieldID ); }
			set { this[ TimestampFieldID ] = value; }
		}

		public override Type EntityType
		{
			get { return typeof ( TempPpsKalkPrintPosItem ); }
		}

		#endregion Extended Properties

		#region Static methods

		/// <summary>
		/// Create a new <see cref="TempPpsKalkPrintPosItem"/>.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="iD">ID.</param>
		/// <returns>A new instance called TempPpsKalkPrintPosItem</returns>
		public static TempPpsKalkPrintPosItem Create( IEntityAdapter adapter, int connId, int iD )
		{
			// Create only builds the instance with its key and adapter. Nothing is written until
			// the adapter saves it.
			return new TempPpsKalkPrintPosItem( connId, iD ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch a TempPpsKalkPrintPosItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="iD">ID.</param>
		/// <returns>An instance of TempPpsKalkPrintPosItem when successfull, null if not.</returns>
		public static TempPpsKalkPrintPosItem Fetch( IEntityAdapter adapter, int connId, int iD)
		{
			// The default fetch passes false, so only committed changes are read.
			return TempPpsKalkPrintPosItem.Fetch( adapter, connId, iD, false );
		}

		/// <summary>
		/// Fetch a TempPpsKalkPrintPosItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="iD">ID.</param>
		/// <param name="uncommittedSnapshot">When true, changes that are uncommitted are read.</param>
		/// <returns>An instance of TempPpsKalkPrintPosItem when successfull, null if not.</returns>
		public static TempPpsKalkPrintPosItem Fetch( IEntityAdapter adapter, int connId, int iD, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			// When uncommittedSnapshot is true, the read also sees uncommitted changes.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clause parameters use the same field IDs as the properties, so the query matches
			// on ConnId and ID.
			parameters.AddClauseParameter( ConnIdFieldID, connId );
			parameters.AddClauseParameter( IDFieldID, iD );

			return TempPpsKalkPrintPosItem.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetch a TempPpsKalkPrintPosItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="parameters">A QueryParameterList with parameters</param>
		/// <returns>An instance of TempPpsKalkPrintPosItem when successfull, null if not.</returns>
		public static TempPpsKalkPrintPosItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Per the summary, this returns null when no row matches, so callers must check the
			// result.
			return adapter.Fetch<TempPpsKalkPrintPosItem>( parameters );
		}

		/// <summary>
		/// Delete TempPpsKalkPrintPosItem.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="iD">ID.</param>
		/// <returns>True if successfull, false if not.</returns>
		public static bool Delete( IEntityAdapter adapter, int connId, int iD )
		{
			// A bare entity holding only the key is enough for the delete. The other fields stay
			// unset.
			TempPpsKalkPrintPosItem entity = new TempPpsKalkPrintPosItem( connId, iD);
			// The result of TryDelete is reduced to a bool, so the reason for a failure is lost to
			// the caller.
			return adapter.TryDelete( entity ).IsSucceeded;
		}

		#endregion Static methods

		#region Methods

		/// <summary>
		/// This is left empty because the item has no child entities to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion Methods
	}
}
