using System;
using System.ComponentModel;
using System.Data.SqlTypes;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class implements table based entity 'EdiNormSatzaufbau'.
	/// </summary>
	[Serializable()]
	public class EdiNormSatzaufbauItem : EntityItem
	{
		#region [ Public Constructors ]

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormSatzaufbauItem" /> class.
		/// </summary>
		public EdiNormSatzaufbauItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormSatzaufbauItem" /> class
		/// with the specified fields supporting index.
		/// </summary>
		public EdiNormSatzaufbauItem( System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.Int16 mandant )
		{
			// The five values set here together form the table's primary key; Create, Delete and
			// the relation fetch all rely on this same set.
			Feld = feld;
			Satzart = satzart;
			Norm = norm;
			Adressat = adressat;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormSatzaufbauItem" /> class by cloning
		/// source.
		/// </summary>
		/// <param name="source">source to copy from</param>
		public EdiNormSatzaufbauItem( EdiNormSatzaufbauItem source )
		{
			// Clone copies the source's values into this new instance, so the key, the data and
			// the Timestamp all come from the source.
			Clone( source );
		}

		#endregion

		#region [ Public Fields ]

		/// <summary>
		/// These strings are the column names used in query clauses and predicates, so a renamed
		/// constant no longer matches its column.
		/// </summary>
		public const String FeldFieldID = "Feld"; 
		public const String SatzartFieldID = "Satzart"; 
		public const String NormFieldID = "Norm"; 
		public const String AdressatFieldID = "Adressat"; 
		public const String MandantFieldID = "Mandant"; 
		public const String TypFieldID = "Typ"; 
		public const String ArtFieldID = "Art"; 
		public const String StartFieldID = "Start"; 
		public const String LaengeFieldID = "Laenge"; 
		public const String DezimalFieldID = "Dezimal"; 
		public const String BeschreibungFieldID = "Beschreibung"; 
		public const String VorgabeFieldID = "Vorgabe"; 
		public const String SpeichernFieldID = "Speichern"; 
		public const String FeldnameFieldID = "Feldname"; 
		public const String TimestampFieldID = "Timestamp"; 

		#endregion

		#region [ Public Properties ]

		/// <summary>
		/// Gets or sets column value in Feld column.
		/// This property is part of table primary key.
		/// </summary>
		public System.Int16 Feld
		{
			get { return GetInt16( FeldFieldID ); }
			set { this[ FeldFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Satzart column.
		/// This property is part of table primary key.
		/// </summary>
		public System.String Satzart
		{
			get { return GetString( SatzartFieldID ); }
			set { this[ SatzartFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Norm column.
		/// This property is part of table primary key.
		/// </summary>
		public System.String Norm
		{
			get { return GetString( NormFieldID ); }
			set { this[ NormFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Adressat column.
		/// This property is part of table primary key.
		/// </summary>
		public System.Int32 Adressat
		{
			get { return GetInt32( AdressatFieldID ); }
			set { this[ AdressatFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Mandant column.
		/// This property is part of table primary key.
		/// </summary>
		public System.Int16 Mandant
		{
			get { return GetInt16( MandantFieldID ); }
			set { this[ MandantFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Typ column.
		/// </summary>
		public System.String Typ
		{
			get { return GetString( TypFieldID ); }
			set { this[ TypFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Art column.
		/// </summary>
		public System.String Art
		{
			get { return GetString( ArtFieldID ); }
			set { this[ ArtFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Start column.
		/// </summary>
		public System.Int16 Start
		{
			get { return GetInt16( StartFieldID ); }
			set { this[ StartFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Laenge column.
		/// </summary>
		public System.Int16 Laenge
		{
			get { return GetInt16( LaengeFieldID ); }
			set { this[ LaengeFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Dezimal column.
		/// </summary>
		public System.Int16 Dezimal
		{
			get { return GetInt16( DezimalFieldID ); }
			set { this[ DezimalFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Beschreibung column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public String Beschreibung
		{
			get { return GetNullableString( BeschreibungFieldID ); }
			set { this[ BeschreibungFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Beschreibung column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public String BeschreibungValue
		{
			get { return GetString( BeschreibungFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in Vorgabe column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public String Vorgabe
		{
			get { return GetNullableString( VorgabeFieldID ); }
			set { this[ VorgabeFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Vorgabe column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public String VorgabeValue
		{
			get { return GetString( VorgabeFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in Speichern column.
		/// </summary>
		public System.Boolean Speichern
		{
			// Any nonzero stored value reads as true, so a stored 1 reads the same as the -1 this
			// setter writes.
			get { return Convert.ToBoolean( GetInt16( SpeichernFieldID ) ); }
			set
			{
				// True is written as -1 and false as 0, so other readers of this column can expect
				// exactly those two values.
				if ( value )
					this[ SpeichernFieldID ] = ( short )-1;
				else
					this[ SpeichernFieldID ] = ( short )0;
			}
		}

		/// <summary>
		/// Gets or sets column value in Feldname column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public String Feldname
		{
			get { return GetNullableString( FeldnameFieldID ); }
			set { this[ FeldnameFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Feldname column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public String FeldnameValue
		{
			get { return GetString( FeldnameFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in Timestamp column.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.Byte[] Timestamp
		{
			// This value is kept hidden from data binding and property grids, and it is loaded and
			// written back like any other column.
			get { return GetBytes( TimestampFieldID ); }
			set { this[ TimestampFieldID ] = value; }
		}

		/// <summary>
		/// Gets type of this entity.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof( EdiNormSatzaufbauItem ); }
		}

		#endregion

		#region [ Public Relation Properties ]

		/// <summary>
		/// Returns related EdiNormSatzauswahlItem item collection for RelatedEdiNormSatzauswahl relation.
		/// </summary>
		[TypeContainedAttribute(typeof(EdiNormSatzauswahlItem))]
		public EdiNormSatzauswahlSet RelatedEdiNormSatzauswahl
		{
			// The set is loaded on first access and cached on the container under the relation
			// name, so later reads return the same instance and do not see database changes made
			// in the meantime.
			get
			{
				var item = ( EdiNormSatzauswahlSet )Container.GetChild( "RelatedEdiNormSatzauswahl" );
				if ( item == null )
				{
					item = GetRelatedEdiNormSatzauswahl();
					// Setting the parent lets this item fill the key columns of children added to
					// the set, through UpdateConstrainedData.
					item.Parent = this;
					Container.AddChild( "RelatedEdiNormSatzauswahl", item );
				}
				return item;
			}
		}

		#endregion

		#region [ Public Static Create, Fetch and Delete Methods ]

		/// <summary>
		/// Instantiates EdiNormSatzaufbauItem class item and assigns all
		/// index field values.
		/// </summary>
		public static EdiNormSatzaufbauItem Create( IEntityAdapter adapter, System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.Int16 mandant )
		{
			// The item is only built in memory with its key and adapter; nothing is written to the
			// database here.
			return new EdiNormSatzaufbauItem( feld, satzart, norm, adressat, mandant ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches existing EdiNormSatzaufbauItem class item using specified
		/// index field values.
		/// </summary>
		public static EdiNormSatzaufbauItem Fetch( IEntityAdapter adapter, System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.Int16 mandant )
		{
			// This overload always reads committed data only.
			return Fetch( adapter, feld, satzart, norm, adressat, mandant, false );
		}

		/// <summary>
		/// Fetches existing EdiNormSatzaufbauItem class item using specified
		/// index field values. Can specify option to fetch non-committed changes.
		/// </summary>
		public static EdiNormSatzaufbauItem Fetch( IEntityAdapter adapter, System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.Int16 mandant, Boolean uncommittedSnapshot )
		{
			var qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			qp.AddClauseParameter( FeldFieldID, feld );
			qp.AddClauseParameter( SatzartFieldID, satzart );
			qp.AddClauseParameter( NormFieldID, norm );
			qp.AddClauseParameter( AdressatFieldID, adressat );
			qp.AddClauseParameter( MandantFieldID, mandant );
			return Fetch( adapter, qp );
		}

		/// <summary>
		/// Retrieve an instance of class EdiNormSatzaufbauItem specified by query parameter list.
		/// </summary>
		public static EdiNormSatzaufbauItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Returns whatever the adapter yields when no row matches the key; callers must handle
			// that case.
			return adapter.Fetch<EdiNormSatzaufbauItem>( parameters );
		}

		/// <summary>
		/// Deletes EdiNormSatzaufbauItem class item based on
		/// specified index field values.
		/// </summary>
		public static Boolean Delete( IEntityAdapter adapter, System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.Int16 mandant )
		{
			// A key-only instance is enough to identify the row, so no fetch happens first.
			EdiNormSatzaufbauItem item = new EdiNormSatzaufbauItem( feld, satzart, norm, adressat, mandant );
			// A failed delete is reported as false instead of an exception, so a caller cannot
			// tell a missing row from another failure.
			return adapter.TryDelete( item ).IsSucceeded;
		}

		#endregion

		#region [ Relation Methods ]

		/// <summary>
		/// Returns related EdiNormSatzauswahlItem item collection for RelatedEdiNormSatzauswahl relation.
		/// </summary>
		public EdiNormSatzauswahlSet GetRelatedEdiNormSatzauswahl()
		{
			// An item that is not yet saved has no children in the database, so an empty set is
			// returned without a query.
			if ( State == EntityDataState.New )
				return new EdiNormSatzauswahlSet();
			// Children are matched on the five parent key columns, which gives every Gruppe entry
			// for this field.
			return EdiNormSatzauswahlSet.Fetch( Adapter, Feld, Satzart, Norm, Adressat, Mandant, false );
		}

		#endregion

		#region [ EntityItem ]

		/// <summary>
		/// Populates configured constrained fields in child entity.
		/// This method is called as a response to ParentChildRelationship constraints.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
			// Only the parent key columns are copied; the child's Gruppe is left to the caller and
			// must be set before saving.
			if ( childEntity is EdiNormSatzauswahlItem )
			{
				( ( EdiNormSatzauswahlItem )childEntity ).Feld = Feld;
				( ( EdiNormSatzauswahlItem )childEntity ).Satzart = Satzart;
				( ( EdiNormSatzauswahlItem )childEntity ).Norm = Norm;
				( ( EdiNormSatzauswahlItem )childEntity ).Adressat = Adressat;
				( ( EdiNormSatzauswahlItem )childEntity ).Mandant = Mandant;
			}
		}

		#endregion
	}

	/// <summary>
	/// This class implements EdiNormSatzaufbauItem collection set.
	/// </summary>


	[Serializable()]
	public class EdiNormSatzaufbauSet : EntitySet<EdiNormSatzaufbauItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormSatzaufbauSet"/> class.
		/// </summary>
		public EdiNormSatzaufbauSet()
		{
		}

		/// <summary>
		/// Gets type of entity in the set.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof( EdiNormSatzaufbauItem ); }
		}

		#region [ Static Fetch Methods ]

		/// <summary>
		/// Fetches existing EdiNormSatzaufbauSet class item using specified
		/// index field values.
		/// </summary>
		public static EdiNormSatzaufbauSet Fetch( IEntityAdapter adapter, System.Int16 mandant )
		{
			// Loads every row for one Mandant value, so the result can be large.
			return Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// Fetches committed database snapshot of existing EdiNormSatzaufbauSet class item.
		/// </summary>
		public static EdiNormSatzaufbauSet Fetch( IEntityAdapter adapter, System.Int16 mandant, Boolean uncommittedSnapshot )
		{
			var qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			qp.AddClauseParameter( EdiNormSatzaufbauItem.MandantFieldID, mandant );
			return Fetch( adapter, qp );
		}

		/// <summary>
		/// Retrieve an instance of class EdiNormSatzaufbauSet specified by query parameter list.
		/// </summary>
		public static EdiNormSatzaufbauSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EdiNormSatzaufbauSet>( parameters );
		}

		#endregion

		#region [ FindItem ]

		/// <summary>
		/// Finds EdiNormSatzaufbauItem in the collection which matches specified
		/// index fields values.
		/// </summary>
		public EdiNormSatzaufbauItem FindItem( System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.Int16 mandant )
		{
			// Searches only the items already loaded into this set, and returns the first match
			// rather than querying the database.
			var parameters = new PredicatePropertyCollection();
			parameters.AddEquals( EdiNormSatzaufbauItem.FeldFieldID, feld );
			parameters.AddEquals( EdiNormSatzaufbauItem.SatzartFieldID, satzart );
			parameters.AddEquals( EdiNormSatzaufbauItem.NormFieldID, norm );
			parameters.AddEquals( EdiNormSatzaufbauItem.AdressatFieldID, adressat );
			parameters.AddEquals( EdiNormSatzaufbauItem.MandantFieldID, mandant );
			return FindFirst( parameters );
		}


		/// <summary>
		/// Fetches existing EdiNormSatzaufbauSet class item using specified
		/// index field values. Can specify option to fetch non-committed changes.
		/// </summary>
		public static EdiNormSatzaufbauSet Fetch( IEntityAdapter adapter, System.String satzart, System.String norm, System.Int32 adressat, System.Int16 mandant, Boolean uncommittedSnapshot )
		{
			// Leaves out Feld, so the set holds every field of one record type for this Norm,
			// Adressat and Mandant combination.
			var qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			qp.AddClauseParameter( EdiNormSatzaufbauItem.SatzartFieldID, satzart );
			qp.AddClauseParameter( EdiNormSatzaufbauItem.NormFieldID, norm );
			qp.AddClauseParameter( EdiNormSatzaufbauItem.AdressatFieldID, adressat );
			qp.AddClauseParameter( EdiNormSatzaufbauItem.MandantFieldID, mandant );
			return Fetch( adapter, qp );
		}

		#endregion
	}
}
