using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// The EdiNormSatzartenItem class represents the EDI_NORM_SATZARTEN entity.
	/// </summary>
	[Serializable()]
	public class EdiNormSatzartenItem : EntityItem
	{
		/// <summary>
		/// This is a constant value that represents the data field Satzart. </summary>
		public const string SatzartFieldID = "Satzart";

		/// <summary>
		/// This is a constant value that represents the data field Norm. </summary>
		public const string NormFieldID = "Norm";

		/// <summary>
		/// This is a constant value that represents the data field Adressat. </summary>
		public const string AdressatFieldID = "Adressat";

		/// <summary>
		/// This is a constant value that represents the data field Mandant. </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// This is a constant value that represents the data field Typ. </summary>
		public const string TypFieldID = "Typ";

		/// <summary>
		/// This is a constant value that represents the data field Anzahl. </summary>
		public const string AnzahlFieldID = "Anzahl";

		/// <summary>
		/// This is a constant value that represents the data field Position. </summary>
		public const string PositionFieldID = "Position";

		/// <summary>
		/// This is a constant value that represents the data field Beschreibung. </summary>
		public const string BeschreibungFieldID = "Beschreibung";

		/// <summary>
		/// This is a constant value that represents the data field Tabelle. </summary>
		public const string TabelleFieldID = "Tabelle";

		/// <summary>
		/// This is a constant value that represents the data field Timestamp. </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the EdiNormSatzartenItem class.
		/// </summary>
		public EdiNormSatzartenItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the EdiNormSatzartenItem class with a specified primary key.
		/// </summary>
		/// <param name="satzart"></param>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		public EdiNormSatzartenItem( string satzart, string norm, int adressat, short mandant)
		{
			// The key has four parts: Satzart plus the three parent keys of EdiNormenItem.
			this.Satzart = satzart;
			this.Norm = norm;
			this.Adressat = adressat;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the EdiNormSatzartenItem class with data copied from the source object.
		/// </summary>
		/// <param name="source">The source to copy data from.</param>
		public EdiNormSatzartenItem( EdiNormSatzartenItem source )
		{
			// Copies all field values, key parts included.
			base.Clone( source );
		}

		/// <summary>
		/// Satzart.
		/// </summary>
		public string Satzart
		{
			// First key part, unique only together with Norm, Adressat and Mandant.
			get { return this.GetString( SatzartFieldID ); }
			set { this[SatzartFieldID] = value; }
		}

		/// <summary>
		/// Norm.
		/// </summary>
		public string Norm
		{
			get { return this.GetString( NormFieldID ); }
			set { this[NormFieldID] = value; }
		}

		/// <summary>
		/// Adressat.
		/// </summary>
		public int Adressat
		{
			get { return this.GetInt32( AdressatFieldID ); }
			set { this[AdressatFieldID] = value; }
		}

		/// <summary>
		/// Mandant.
		/// </summary>
		public short Mandant
		{
			get { return this.GetInt16( MandantFieldID ); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Typ.
		/// </summary>
		public string Typ
		{
			get { return this.GetString( TypFieldID ); }
			set { this[TypFieldID] = value; }
		}

		/// <summary>
		/// Anzahl.
		/// </summary>
		public short Anzahl
		{
			// Anzahl and Position are non-nullable shorts, so an unset value cannot be told apart
			// from zero.
			get { return this.GetInt16( AnzahlFieldID ); }
			set { this[AnzahlFieldID] = value; }
		}

		/// <summary>
		/// Position.
		/// </summary>
		public short Position
		{
			get { return this.GetInt16( PositionFieldID ); }
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Beschreibung.
		/// </summary>
		public string Beschreibung
		{
			get { return this.GetNullableString( BeschreibungFieldID ); }
			set { this[BeschreibungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Beschreibung data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string BeschreibungValue
		{
			get { return this.GetString( BeschreibungFieldID ); }
		}

		/// <summary>
		/// Tabelle.
		/// </summary>
		public string Tabelle
		{
			// Optional text. TabelleValue reads the same field as a plain string.
			get { return this.GetNullableString( TabelleFieldID ); }
			set { this[TabelleFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Tabelle data field.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public string TabelleValue
		{
			get { return this.GetString( TabelleFieldID ); }
		}

		/// <summary>
		/// Timestamp.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[Browsable( false )]
		public byte[] Timestamp
		{
			// Database-supplied row timestamp, hidden from binding.
			get { return this.GetBytes( TimestampFieldID ); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>Gets the type of the entity.</summary>
		/// <value>An instance of the <see cref="T:System.Type" /> class.</value>
		public override Type EntityType
		{
			get { return typeof( EdiNormSatzartenItem); }
		}

		/// <summary>
		/// Gets a collection of relationship items with related entity EDI_NORM_SATZAUFBAU.
		/// </summary>
		[TypeContainedAttribute( typeof(EdiNormSatzaufbauItem) )]
		public EdiNormSatzaufbauSet RelatedEdiNormSatzaufbau
		{
			get
			{
				// Cached in the container under this name, so the child rows are fetched once and
				// unsaved edits survive later accesses.
				EdiNormSatzaufbauSet childEntities = this.Container.GetChild( "RelatedEdiNormSatzaufbau" ) as EdiNormSatzaufbauSet;
				if( childEntities == null )
				{
					childEntities = this.GetRelatedEdiNormSatzaufbau();
					// Parent is linked before caching, so children added later receive the four
					// key parts through UpdateConstrainedData.
					childEntities.Parent = this;
					this.Container.AddChild( "RelatedEdiNormSatzaufbau", childEntities );
				}
				return childEntities;
			}
		}

		/// <summary>
		/// Creates a new instance of the EdiNormSatzartenItem entity.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="satzart"></param>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		/// <returns>An instance of the EdiNormSatzartenItem entity</returns>
		public static EdiNormSatzartenItem Create( IEntityAdapter adapter, string satzart, string norm, int adressat, short mandant)
		{
			// Unsaved item with the four key parts and the adapter set.
			EdiNormSatzartenItem newEdiNormSatzarten = new EdiNormSatzartenItem( satzart, norm, adressat, mandant);
			newEdiNormSatzarten.Adapter = adapter;
			return newEdiNormSatzarten;
		}

		/// <summary>
		/// Fetches an EdiNormSatzartenItem by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="satzart"></param>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		/// <returns>An instance of the EdiNormSatzartenItem entity.</returns>
		public static EdiNormSatzartenItem Fetch( IEntityAdapter adapter, string satzart, string norm, int adressat, short mandant)
		{
			// Committed-read shortcut for the four-part key fetch.
			return EdiNormSatzartenItem.Fetch( adapter, satzart, norm, adressat, mandant, false );
		}

		/// <summary>
		/// Fetches an EdiNormSatzartenItem by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="satzart"></param>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">True to fetch uncommitted changes (dirty read), false otherwise.</param>
		/// <returns>An instance of the EdiNormSatzartenItem entity.</returns>
		public static EdiNormSatzartenItem Fetch( IEntityAdapter adapter, string satzart, string norm, int adressat, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key parts are added; dropping Satzart would match every record type of the
			// parent.
			parameters.AddClauseParameter( EdiNormSatzartenItem.SatzartFieldID, satzart );
			parameters.AddClauseParameter( EdiNormSatzartenItem.NormFieldID, norm );
			parameters.AddClauseParameter( EdiNormSatzartenItem.AdressatFieldID, adressat );
			parameters.AddClauseParameter( EdiNormSatzartenItem.MandantFieldID, mandant );
			return EdiNormSatzartenItem.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches an EdiNormSatzartenItem by its primary key.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="parameters">The parameters used to filter the query.</param>
		/// <returns>An instance of the EdiNormSatzartenItem entity.</returns>
		public static EdiNormSatzartenItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Shared adapter call for the keyed fetches.
			return adapter.Fetch<EdiNormSatzartenItem>( parameters );
		}

		/// <summary>
		/// Attempts to delete an EdiNormSatzartenItem from the database.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="satzart"></param>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		/// <returns>True if the delete succeeded, false otherwise.</returns>
		public static bool Delete( IEntityAdapter adapter, string satzart, string norm, int adressat, short mandant)
		{
			// Only the four key parts are set; that is enough to locate the row.
			EdiNormSatzartenItem tempEdiNormSatzarten = new EdiNormSatzartenItem( satzart, norm, adressat, mandant);
			return adapter.TryDelete( tempEdiNormSatzarten ).IsSucceeded;
		}


		/// <summary>
		/// Returns a collection of EdiNormSatzaufbauSet entities with their parent relationships of EdiNormSatzartenItem.
		/// </summary>
		/// <returns>An instance of the EdiNormSatzaufbauSet containing EdiNormSatzaufbauItem entities.</returns>
		public EdiNormSatzaufbauSet GetRelatedEdiNormSatzaufbau()
		{
			// A new item has no stored children, so an empty set is returned without querying the
			// database.
			if( this.State == EntityDataState.New )
			{
				return new EdiNormSatzaufbauSet();
			}
			else
			{
				// Loads the child rows matching all four key parts, with a committed read.
				return EdiNormSatzaufbauSet.Fetch( this.Adapter, this.Satzart, this.Norm, this.Adressat, this.Mandant, false );
			}
		}

		/// <summary>
		/// Overridden to update the base constraints on child items.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
			// Copies the full four-part key into each child, so the children stay tied to this
			// record type.
			if( childEntity is EdiNormSatzaufbauItem )
			{
				( (EdiNormSatzaufbauItem)childEntity ).Satzart = this.Satzart;
				( (EdiNormSatzaufbauItem)childEntity ).Norm = this.Norm;
				( (EdiNormSatzaufbauItem)childEntity ).Adressat = this.Adressat;
				( (EdiNormSatzaufbauItem)childEntity ).Mandant = this.Mandant;
			}
		}
	}
}
