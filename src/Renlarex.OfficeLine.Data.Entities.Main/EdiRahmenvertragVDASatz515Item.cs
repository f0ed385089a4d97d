using System;
using System.ComponentModel;
using System.Data.SqlTypes;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class implements table based entity 'EdiRahmenvertragVDA_Satz5_1_5'.
	/// </summary>
	[Serializable()]
	public class EdiRahmenvertragVDASatz515Item : EntityItem
	{
		#region [ Public Constructors ]

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiRahmenvertragVDASatz515Item" /> class.
		/// </summary>
		public EdiRahmenvertragVDASatz515Item()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiRahmenvertragVDASatz515Item" /> class
		/// with the specified fields supporting index.
		/// </summary>
		public EdiRahmenvertragVDASatz515Item( System.Int32 ravId, System.Int16 mandant )
		{
			// RavId and Mandant form the key, so there is at most one row of this extra data for
			// each RavId within a Mandant.
			RavId = ravId;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiRahmenvertragVDASatz515Item" /> class by cloning
		/// source.
		/// </summary>
		/// <param name="source">source to copy from</param>
		public EdiRahmenvertragVDASatz515Item( EdiRahmenvertragVDASatz515Item source )
		{
			// Copies every value of the source, the key and the Timestamp included.
			Clone( source );
		}

		#endregion

		#region [ Public Fields ]

		/// <summary>
		/// These constants must match the column names, because query clauses are built from them.
		/// </summary>
		public const String RavIdFieldID = "RavId"; 
		public const String MandantFieldID = "Mandant"; 
		public const String FertigungsfreigabeAFieldID = "FertigungsfreigabeA"; 
		public const String FertigungsfreigabeEFieldID = "FertigungsfreigabeE"; 
		public const String FertigungsfreigabeKFieldID = "FertigungsfreigabeK"; 
		public const String MaterialfreigabeAFieldID = "MaterialfreigabeA"; 
		public const String MaterialfreigabeEFieldID = "MaterialfreigabeE"; 
		public const String MaterialfreigabeKFieldID = "MaterialfreigabeK"; 
		public const String SachnummerErgFieldID = "SachnummerErg"; 
		public const String ZwischenlieferantFieldID = "Zwischenlieferant"; 
		public const String PlanungshorizontFieldID = "Planungshorizont"; 
		public const String VerbrauchsstelleFieldID = "Verbrauchsstelle"; 
		public const String NullstellungsFZFieldID = "NullstellungsFZ"; 
		public const String TimestampFieldID = "Timestamp"; 

		#endregion

		#region [ Public Properties ]

		/// <summary>
		/// Gets or sets column value in RavId column.
		/// This property is part of table primary key.
		/// </summary>
		public System.Int32 RavId
		{
			get { return GetInt32( RavIdFieldID ); }
			set { this[ RavIdFieldID ] = value; }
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
		/// Gets or sets column value in FertigungsfreigabeA column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.DateTime? FertigungsfreigabeA
		{
			// Every data column of this table may be null; each nullable property has a matching
			// Value property that returns the type's default value instead.
			get { return GetNullableDateTime( FertigungsfreigabeAFieldID ); }
			set { this[ FertigungsfreigabeAFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in FertigungsfreigabeA column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.DateTime FertigungsfreigabeAValue
		{
			// NULL is read as the DateTime default value here, so this getter cannot tell an empty
			// date from that default.
			get { return GetDateTime( FertigungsfreigabeAFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in FertigungsfreigabeE column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.DateTime? FertigungsfreigabeE
		{
			get { return GetNullableDateTime( FertigungsfreigabeEFieldID ); }
			set { this[ FertigungsfreigabeEFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in FertigungsfreigabeE column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.DateTime FertigungsfreigabeEValue
		{
			get { return GetDateTime( FertigungsfreigabeEFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in FertigungsfreigabeK column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.Decimal? FertigungsfreigabeK
		{
			// Decimal columns follow the same rule: the nullable property reports NULL, and the
			// Value property reports 0.
			get { return GetNullableDecimal( FertigungsfreigabeKFieldID ); }
			set { this[ FertigungsfreigabeKFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in FertigungsfreigabeK column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.Decimal FertigungsfreigabeKValue
		{
			// When the column is NULL this returns 0, which cannot be told apart from a stored 0.
			get { return GetDecimal( FertigungsfreigabeKFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in MaterialfreigabeA column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.DateTime? MaterialfreigabeA
		{
			get { return GetNullableDateTime( MaterialfreigabeAFieldID ); }
			set { this[ MaterialfreigabeAFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in MaterialfreigabeA column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.DateTime MaterialfreigabeAValue
		{
			get { return GetDateTime( MaterialfreigabeAFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in MaterialfreigabeE column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.DateTime? MaterialfreigabeE
		{
			get { return GetNullableDateTime( MaterialfreigabeEFieldID ); }
			set { this[ MaterialfreigabeEFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in MaterialfreigabeE column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.DateTime MaterialfreigabeEValue
		{
			get { return GetDateTime( MaterialfreigabeEFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in MaterialfreigabeK column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.Decimal? MaterialfreigabeK
		{
			get { return GetNullableDecimal( MaterialfreigabeKFieldID ); }
			set { this[ MaterialfreigabeKFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in MaterialfreigabeK column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.Decimal MaterialfreigabeKValue
		{
			get { return GetDecimal( MaterialfreigabeKFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in SachnummerErg column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.String SachnummerErg
		{
			get { return GetNullableString( SachnummerErgFieldID ); }
			set { this[ SachnummerErgFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in SachnummerErg column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.String SachnummerErgValue
		{
			get { return GetString( SachnummerErgFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in Zwischenlieferant column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.String Zwischenlieferant
		{
			get { return GetNullableString( ZwischenlieferantFieldID ); }
			set { this[ ZwischenlieferantFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Zwischenlieferant column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.String ZwischenlieferantValue
		{
			get { return GetString( ZwischenlieferantFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in Planungshorizont column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.DateTime? Planungshorizont
		{
			get { return GetNullableDateTime( PlanungshorizontFieldID ); }
			set { this[ PlanungshorizontFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Planungshorizont column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.DateTime PlanungshorizontValue
		{
			get { return GetDateTime( PlanungshorizontFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in Verbrauchsstelle column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.String Verbrauchsstelle
		{
			get { return GetNullableString( VerbrauchsstelleFieldID ); }
			set { this[ VerbrauchsstelleFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Verbrauchsstelle column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.String VerbrauchsstelleValue
		{
			get { return GetString( VerbrauchsstelleFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in NullstellungsFZ column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.Decimal? NullstellungsFZ
		{
			// NULL means no value is stored, which is different from a stored 0; use this property
			// rather than NullstellungsFZValue when that difference matters.
			get { return GetNullableDecimal( NullstellungsFZFieldID ); }
			set { this[ NullstellungsFZFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in NullstellungsFZ column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.Decimal NullstellungsFZValue
		{
			get { return GetDecimal( NullstellungsFZFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in Timestamp column.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.Byte[] Timestamp
		{
			// This value is hidden from data binding and is carried through load and save like any
			// other column.
			get { return GetBytes( TimestampFieldID ); }
			set { this[ TimestampFieldID ] = value; }
		}

		/// <summary>
		/// Gets type of this entity.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof( EdiRahmenvertragVDASatz515Item ); }
		}

		#endregion

		#region [ Public Static Create, Fetch and Delete Methods ]

		/// <summary>
		/// Instantiates EdiRahmenvertragVDASatz515Item class item and assigns all
		/// index field values.
		/// </summary>
		public static EdiRahmenvertragVDASatz515Item Create( IEntityAdapter adapter, System.Int32 ravId, System.Int16 mandant )
		{
			// Only the key and the adapter are set; all data columns start out unset until they
			// are assigned.
			return new EdiRahmenvertragVDASatz515Item( ravId, mandant ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches existing EdiRahmenvertragVDASatz515Item class item using specified
		/// index field values.
		/// </summary>
		public static EdiRahmenvertragVDASatz515Item Fetch( IEntityAdapter adapter, System.Int32 ravId, System.Int16 mandant )
		{
			// Reads committed data only.
			return Fetch( adapter, ravId, mandant, false );
		}

		/// <summary>
		/// Fetches existing EdiRahmenvertragVDASatz515Item class item using specified
		/// index field values. Can specify option to fetch non-committed changes.
		/// </summary>
		public static EdiRahmenvertragVDASatz515Item Fetch( IEntityAdapter adapter, System.Int32 ravId, System.Int16 mandant, Boolean uncommittedSnapshot )
		{
			var qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			qp.AddClauseParameter( RavIdFieldID, ravId );
			qp.AddClauseParameter( MandantFieldID, mandant );
			// A lookup with both key columns matches at most one row.
			return Fetch( adapter, qp );
		}

		/// <summary>
		/// Retrieve an instance of class EdiRahmenvertragVDASatz515Item specified by query parameter list.
		/// </summary>
		public static EdiRahmenvertragVDASatz515Item Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EdiRahmenvertragVDASatz515Item>( parameters );
		}

		/// <summary>
		/// Deletes EdiRahmenvertragVDASatz515Item class item based on
		/// specified index field values.
		/// </summary>
		public static Boolean Delete( IEntityAdapter adapter, System.Int32 ravId, System.Int16 mandant )
		{
			// A key-only instance is enough to address the row to delete.
			EdiRahmenvertragVDASatz515Item item = new EdiRahmenvertragVDASatz515Item( ravId, mandant );
			// Any failure is reported as false instead of an exception.
			return adapter.TryDelete( item ).IsSucceeded;
		}

		#endregion

		#region [ EntityItem ]

		/// <summary>
		/// Populates configured constrained fields in child entity.
		/// This method is called as a response to ParentChildRelationship constraints.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}

		#endregion
	}
}
