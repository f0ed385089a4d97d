using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

/*----------------------------------------------------------------------------------
 * Basisklasse: EntityItem
 * Beschreibung: Drucktabelle Ressourcenlisten
 * Namespace: Renlarex.OfficeLine.Data.Entities.Main
 *----------------------------------------------------------------------------------*/
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Summary description for TempPpsKalkRessourcenlisteItem
	/// </summary>
	[Serializable()]
	public class TempPpsKalkRessourcenlisteItem : EntityItem
	{
		#region FieldIDs

		/// <summary>
		/// The key is ConnId, Artikelnummer, AuspraegungId and Variante. Ebene is not part of it.
		/// </summary>
		public const string ConnIdFieldID = "ConnId";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIdFieldID = "AuspraegungId";
		public const string VarianteFieldID = "Variante";
		public const string EbeneFieldID = "Ebene";
		public const string TimestampFieldID = "Timestamp";

		#endregion FieldIDs

		#region Constructors

		public TempPpsKalkRessourcenlisteItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="T:TempPpsKalkRessourcenlisteItem"/> class.
		/// </summary>
		/// <param name="connId">ConnId.</param>
		/// <param name="artikelnummer">Artikelnummer.</param>
		/// <param name="auspraegungId">AuspraegungId.</param>
		/// <param name="variante">Variante.</param>
		public TempPpsKalkRessourcenlisteItem( int connId, string artikelnummer, int auspraegungId, short variante )
		{
			// All four key parts are set together, so Fetch and Delete can match on the full key.
			ConnId = connId;
			Artikelnummer = artikelnummer;
			AuspraegungId = auspraegungId;
			Variante = variante;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="T:TempPpsKalkRessourcenlisteItem"/> class.
		/// </summary>
		/// <param name="source">Zu klonendes Objekt.</param>
		public TempPpsKalkRessourcenlisteItem( TempPpsKalkRessourcenlisteItem source )
		{
			// Clone copies the field values of the source item.
			Clone(source);
		}

		#endregion Constructors

		#region Properties

		public int ConnId
		{
			get { return GetInt32(ConnIdFieldID); }
			set { this[ConnIdFieldID] = value; }
		}
		public string Artikelnummer
		{
			// Artikelnummer is read with GetString, not a nullable getter, because it is part of
			// the key.
			get { return GetString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}
		public int AuspraegungId
		{
			get { return GetInt32(AuspraegungIdFieldID); }
			set { this[AuspraegungIdFieldID] = value; }
		}
		public short Variante
		{
			// Variante is stored as a short. This type must match the short passed to Create,
			// Fetch, Delete and FindItem.
			get { return GetInt16(VarianteFieldID); }
			set { this[VarianteFieldID] = value; }
		}
		
		/// <summary>
		/// Abstufungsebene
		/// </summary>
		public int Ebene
		{
			// Ebene is an int and, unlike the position of a print line, is not nullable.
			get { return GetInt32(EbeneFieldID); }
			set { this[EbeneFieldID] = value; }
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
			get { return typeof ( TempPpsKalkRessourcenlisteItem ); }
		}

		#endregion Extended Properties

		#region Static methods

		/// <summary>
		/// Create a new <see cref="TempPpsKalkRessourcenlisteItem"/>.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="artikelnummer">Artikelnummer.</param>
		/// <param name="auspraegungId">AuspraegungId.</param>
		/// <param name="variante">Variante.</param>
		/// <returns>A new instance called TempPpsKalkRessourcenlisteItem</returns>
		public static TempPpsKalkRessourcenlisteItem Create( IEntityAdapter adapter, int connId, string artikelnummer, int auspraegungId, short variante )
		{
			// Create builds the item with its full key and adapter but does not save it.
			return new TempPpsKalkRessourcenlisteItem( connId, artikelnummer, auspraegungId, variante ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetch a TempPpsKalkRessourcenlisteItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="artikelnummer">Artikelnummer.</param>
		/// <param name="auspraegungId">AuspraegungId.</param>
		/// <param name="variante">Variante.</param>
		/// <returns>An instance of TempPpsKalkRessourcenlisteItem when successfull, null if not.</returns>
		public static TempPpsKalkRessourcenlisteItem Fetch( IEntityAdapter adapter, int connId, string artikelnummer, int auspraegungId, short variante)
		{
			// The default fetch reads only committed changes.
			return TempPpsKalkRessourcenlisteItem.Fetch( adapter, connId, artikelnummer, auspraegungId, variante, false );
		}

		/// <summary>
		/// Fetch a TempPpsKalkRessourcenlisteItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="artikelnummer">Artikelnummer.</param>
		/// <param name="auspraegungId">AuspraegungId.</param>
		/// <param name="variante">Variante.</param>
		/// <param name="uncommittedSnapshot">When true, changes that are uncommitted are read.</param>
		/// <returns>An instance of TempPpsKalkRessourcenlisteItem when successfull, null if not.</returns>
		public static TempPpsKalkRessourcenlisteItem Fetch( IEntityAdapter adapter, int connId, string artikelnummer, int auspraegungId, short variante, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( ConnIdFieldID, connId );
			// The article number is passed as it is. A null value is handled by the library's
			// clause building.
			parameters.AddClauseParameter( ArtikelnummerFieldID, artikelnummer );
			parameters.AddClauseParameter( AuspraegungIdFieldID, auspraegungId );
			parameters.AddClauseParameter( VarianteFieldID, variante );

			return TempPpsKalkRessourcenlisteItem.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetch a TempPpsKalkRessourcenlisteItem from the database.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="parameters">A QueryParameterList with parameters</param>
		/// <returns>An instance of TempPpsKalkRessourcenlisteItem when successfull, null if not.</returns>
		public static TempPpsKalkRessourcenlisteItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Returns null when no row matches the parameters.
			return adapter.Fetch<TempPpsKalkRessourcenlisteItem>( parameters );
		}

		/// <summary>
		/// Delete TempPpsKalkRessourcenlisteItem.
		/// </summary>
		/// <param name="adapter">IEntityAdapter for database access.</param>
		/// <param name="connId">ConnId.</param>
		/// <param name="artikelnummer">Artikelnummer.</param>
		/// <param name="auspraegungId">AuspraegungId.</param>
		/// <param name="variante">Variante.</param>
		/// <returns>True if successfull, false if not.</returns>
		public static bool Delete( IEntityAdapter adapter, int connId, string artikelnummer, int auspraegungId, short variante )
		{
			// The entity for the delete carries only the four key values.
			TempPpsKalkRessourcenlisteItem entity = new TempPpsKalkRessourcenlisteItem( connId, artikelnummer, auspraegungId, variante);
			// TryDelete reports failure through IsSucceeded instead of throwing here.
			return adapter.TryDelete( entity ).IsSucceeded;
		}

		#endregion Static methods

		#region Methods

		/// <summary>
		/// This is empty because the item has no dependent child entities.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion Methods
	}
}
