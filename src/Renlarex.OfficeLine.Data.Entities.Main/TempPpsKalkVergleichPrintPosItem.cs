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
	/// Summary description for TempPpsKalkVergleichPrintPosItem
	/// </summary>
	[Serializable()]
	public class TempPpsKalkVergleichPrintPosItem : EntityItem
	{
		#region FieldIDs

		/// <summary>
		/// The key is ConnId and ID, and every value column is stored as text.
		/// </summary>
		public const string ConnIdFieldID = "ConnId";
		public const string IDFieldID = "ID";
		public const string BezeichnungFieldID = "Bezeichnung";
		public const string ParameterVKFieldID = "ParameterVK";
		/// <summary>
		/// The VK and NK columns hold parameter and value text, and Differenz stores the compared
		/// result as text as well.
		/// </summary>
		public const string WertVKFieldID = "WertVK";
		public const string ParameterNKFieldID = "ParameterNK";
		public const string WertNKFieldID = "WertNK";
		public const string DifferenzFieldID = "Differenz";
		public const string TimestampFieldID = "Timestamp";

		#endregion FieldIDs

		#region Constructors

		public TempPpsKalkVergleichPrintPosItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="T:TempPpsKalkVergleichPrintPosItem"/> class.
		/// </summary>
		/// <param name="connId">ConnId.</param>
		/// <param name="iD">ID.</param>
		public TempPpsKalkVergleichPrintPosItem( int connId, int iD )
		{
			// Both key values are set so the row can be fetched or deleted by them.
			ConnId = connId;
			ID = iD;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="T:TempPpsKalkVergleichPrintPosItem"/> class.
		/// </summary>
		/// <param name="source">Zu klonendes Objekt.</param>
		public TempPpsKalkVergleichPrintPosItem( TempPpsKalkVergleichPrintPosItem source )
		{
			// Clone copies the field values of the source line.
			Clone(source);
		}

		#endregion Constructors

		#region Properties

		public int ConnId
		{
			get { return GetInt32(ConnIdFieldID); }
			set { this[ConnIdFieldID] = value; }
		}
		public int ID
		{
			// ID is a required int and, together with ConnId, identifies the line.
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		public string Bezeichnung
		{
			get { return GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BezeichnungValue
		{
			get { return GetString(BezeichnungFieldID); }
		}

		public string ParameterVK
		{
			// The paired Value getter reads the same field with GetString and is hidden from data
			// binding.
			get { return GetNullableString(ParameterVKFieldID); }
			set { this[ParameterVKFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ParameterVKValue
		{
			get { return GetString(ParameterVKFieldID); }
		}

		public string WertVK
		{
			get { return GetNullableString(WertVKFieldID); }
			set { this[WertVKFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string WertVKValue
		{
			get { return GetString(WertVKFieldID); }
		}

		public string ParameterNK
		{
			get { return GetNullableString(ParameterNKFieldID); }
			set { this[ParameterNKFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ParameterNKValue
		{
			get { return GetString(ParameterNKFieldID); }
		}

		public string WertNK
		{
			get { return GetNullableString(WertNKFieldID); }
			set { this[WertNKFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string WertNKValue
		{
			get { return GetString(WertNKFieldID); }
		}

		public string Differenz
		{
			// Differenz is only stored here and is never computed from the values in this class.
			get { return GetNullableString(DifferenzFieldID); }
			set { this[DifferenzFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string DifferenzValue
		{
			get { return GetString(DifferenzFieldID); }
		}

		#endregion Properties

		#region Extended Properties

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes( TimestampFieldID ); }
			set { this[ TimestampFieldID ] = value; }
		}

		public override Type EntityType
		{
			get { return typeof ( TempPpsKalkVergleichPrintPosItem ); }
		}

		#endregion Extended Properties

		#region Static methods

		/// <summary>
		/// Create a new <see cref="TempPpsKalkVergleichPrintPosItem"/>.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="iD">ID.</param>
		/// <returns>A new instance called TempPpsKalkVergleichPrintPosItem</returns>
		public static TempPpsKalkVergleichPrintPosItem Create( IEntityAdapter adapter, int connId, int iD )
		{
			// Create does not save the line. The adapter writes it when the entity is saved.
			return new TempPpsKalkVergleichPrintPosItem( connId, iD ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintPosItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="iD">ID.</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintPosItem when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintPosItem Fetch( IEntityAdapter adapter, int connId, int iD)
		{
			// The default fetch reads only committed changes.
			return TempPpsKalkVergleichPrintPosItem.Fetch( adapter, connId, iD, false );
		}

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintPosItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="iD">ID.</param>
		/// <param name="uncommittedSnapshot">When true, changes that are uncommitted are read.</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintPosItem when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintPosItem Fetch( IEntityAdapter adapter, int connId, int iD, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( ConnIdFieldID, connId );
			// The query matches on both ConnId and ID.
			parameters.AddClauseParameter( IDFieldID, iD );

			return TempPpsKalkVergleichPrintPosItem.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintPosItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="parameters">A QueryParameterList with parameters</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintPosItem when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintPosItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Returns null when no line matches.
			return adapter.Fetch<TempPpsKalkVergleichPrintPosItem>( parameters );
		}

		/// <summary>
		/// Delete TempPpsKalkVergleichPrintPosItem.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="iD">ID.</param>
		/// <returns>True if successfull, false if not.</returns>
		public static bool Delete( IEntityAdapter adapter, int connId, int iD )
		{
			// The entity for the delete carries only ConnId and ID.
			TempPpsKalkVergleichPrintPosItem entity = new TempPpsKalkVergleichPrintPosItem( connId, iD);
			// Only the success flag of TryDelete is returned.
			return adapter.TryDelete( entity ).IsSucceeded;
		}

		#endregion Static methods

		#region Methods

		/// <summary>
		/// This is empty because the line has no child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion Methods
	}
}
