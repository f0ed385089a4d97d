using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

/*----------------------------------------------------------------------------------
 * Basisklasse: EntityItem
 * Beschreibung: Drucktabelle Kopfdaten: Underpos
 * Namespace: Renlarex.OfficeLine.Data.Entities.Main
 *----------------------------------------------------------------------------------*/
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Summary description for TempPpsKalkVergleichPrintKopfItem
	/// </summary>
	[Serializable()]
	public class TempPpsKalkVergleichPrintKopfItem : EntityItem
	{
		#region FieldIDs

		/// <summary>
		/// The only key is ConnId, so each connection holds at most one header row.
		/// </summary>
		public const string ConnIdFieldID = "ConnId";
		public const string DatumFieldID = "Datum";
		public const string BearbeiterFieldID = "Bearbeiter";
		/// <summary>
		/// The header stores its values as text, and IstMenge and Preisbasis are strings rather
		/// than numbers.
		/// </summary>
		public const string KalkulationsschemaFieldID = "Kalkulationsschema";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string VarianteFieldID = "Variante";
		public const string MatchcodeFieldID = "Matchcode";
		public const string BelIdFieldID = "BelId";
		public const string IstMengeFieldID = "IstMenge";
		public const string PreisbasisFieldID = "Preisbasis";
		public const string TimestampFieldID = "Timestamp";

		#endregion FieldIDs

		#region Constructors

		public TempPpsKalkVergleichPrintKopfItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="T:TempPpsKalkVergleichPrintKopfItem"/> class.
		/// </summary>
		/// <param name="connId">ConnId.</param>
		public TempPpsKalkVergleichPrintKopfItem( int connId )
		{
			// Only the key is set here. Every other header field stays unset until it is assigned.
			ConnId = connId;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="T:TempPpsKalkVergleichPrintKopfItem"/> class.
		/// </summary>
		/// <param name="source">Zu klonendes Objekt.</param>
		public TempPpsKalkVergleichPrintKopfItem( TempPpsKalkVergleichPrintKopfItem source )
		{
			// Clone copies the field values of the source header.
			Clone(source);
		}

		#endregion Constructors

		#region Properties

		public int ConnId
		{
			get { return GetInt32(ConnIdFieldID); }
			set { this[ConnIdFieldID] = value; }
		}
		public DateTime? Datum
		{
			// Datum is nullable, so a header without a date reads back as null.
			get { return GetNullableDateTime(DatumFieldID); }
			set { this[DatumFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public DateTime DatumValue
		{
			// DatumValue reads the date through GetDateTime instead of the nullable getter. It is
			// hidden from data binding.
			get { return GetDateTime(DatumFieldID); }
		}

		public string Bearbeiter
		{
			get { return GetNullableString(BearbeiterFieldID); }
			set { this[BearbeiterFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BearbeiterValue
		{
			get { return GetString(BearbeiterFieldID); }
		}

		public string Kalkulationsschema
		{
			get { return GetNullableString(KalkulationsschemaFieldID); }
			set { this[KalkulationsschemaFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string KalkulationsschemaValue
		{
			get { return GetString(KalkulationsschemaFieldID); }
		}

		public string Artikelnummer
		{
			get { return GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return GetString(ArtikelnummerFieldID); }
		}

		public short? Variante
		{
			// Variante is a nullable short here, while in the resource list it is a required key
			// part.
			get { return GetNullableInt16(VarianteFieldID); }
			set { this[VarianteFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short VarianteValue
		{
			get { return GetInt16(VarianteFieldID); }
		}

		public string Matchcode
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}

		public int? BelId
		{
			// BelId is nullable, so a header does not have to reference one.
			get { return GetNullableInt32(BelIdFieldID); }
			set { this[BelIdFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public int BelIdValue
		{
			get { return GetInt32(BelIdFieldID); }
		}

		public string IstMenge
		{
			// IstMenge is text, so any formatting of the quantity is done before it is stored.
			get { return GetNullableString(IstMengeFieldID); }
			set { this[IstMengeFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string IstMengeValue
		{
			get { return GetString(IstMengeFieldID); }
		}

		public string Preisbasis
		{
			get { return GetNullableString(PreisbasisFieldID); }
			set { this[PreisbasisFieldID] = value; }
		}

		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string PreisbasisValue
		{
			get { return GetString(PreisbasisFieldID); }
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
			get { return typeof ( TempPpsKalkVergleichPrintKopfItem ); }
		}

		#endregion Extended Properties

		#region Static methods

		/// <summary>
		/// Create a new <see cref="TempPpsKalkVergleichPrintKopfItem"/>.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <returns>A new instance called TempPpsKalkVergleichPrintKopfItem</returns>
		public static TempPpsKalkVergleichPrintKopfItem Create( IEntityAdapter adapter, int connId )
		{
			// Create sets only ConnId and the adapter. The header fields are filled in afterwards.
			return new TempPpsKalkVergleichPrintKopfItem( connId ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintKopfItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintKopfItem when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintKopfItem Fetch( IEntityAdapter adapter, int connId)
		{
			// The default fetch reads only committed changes.
			return TempPpsKalkVergleichPrintKopfItem.Fetch( adapter, connId, false );
		}

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintKopfItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="uncommittedSnapshot">When true, changes that are uncommitted are read.</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintKopfItem when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintKopfItem Fetch( IEntityAdapter adapter, int connId, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only ConnId is used as a clause, which matches the single-row-per-connection key.
			parameters.AddClauseParameter( ConnIdFieldID, connId );

			return TempPpsKalkVergleichPrintKopfItem.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetch a TempPpsKalkVergleichPrintKopfItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="parameters">A QueryParameterList with parameters</param>
		/// <returns>An instance of TempPpsKalkVergleichPrintKopfItem when successfull, null if not.</returns>
		public static TempPpsKalkVergleichPrintKopfItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Returns null when the connection has no header row.
			return adapter.Fetch<TempPpsKalkVergleichPrintKopfItem>( parameters );
		}

		/// <summary>
		/// Delete TempPpsKalkVergleichPrintKopfItem.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <returns>True if successfull, false if not.</returns>
		public static bool Delete( IEntityAdapter adapter, int connId )
		{
			// The delete is keyed by ConnId alone, so it removes that connection's header.
			TempPpsKalkVergleichPrintKopfItem entity = new TempPpsKalkVergleichPrintKopfItem( connId);
			return adapter.TryDelete( entity ).IsSucceeded;
		}

		#endregion Static methods

		#region Methods

		/// <summary>
		/// This is empty because the header has no child entities to update here.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion Methods
	}
}
