using System;
using System.ComponentModel;
using System.Data.SqlTypes;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class implements table based entity 'EdiNormTans'.
	/// </summary>
	[Serializable()]
	public class EdiNormTansItem : EntityItem
	{
		#region [ Public Constructors ]

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormTansItem" /> class.
		/// </summary>
		public EdiNormTansItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormTansItem" /> class
		/// with the specified fields supporting index.
		/// </summary>
		public EdiNormTansItem( System.String tan, System.String norm, System.Int32 adressat, System.Int16 mandant )
		{
			// Tan, Norm, Adressat and Mandant together are the key, so there is one counter row
			// per Tan, Norm and Adressat within each Mandant.
			Tan = tan;
			Norm = norm;
			Adressat = adressat;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormTansItem" /> class by cloning
		/// source.
		/// </summary>
		/// <param name="source">source to copy from</param>
		public EdiNormTansItem( EdiNormTansItem source )
		{
			// Copies every value of the source, the key and the Timestamp included.
			Clone( source );
		}

		#endregion

		#region [ Public Fields ]

		/// <summary>
		/// These constants must match the column names used in query clauses.
		/// </summary>
		public const String TanFieldID = "Tan"; 
		public const String NormFieldID = "Norm"; 
		public const String AdressatFieldID = "Adressat"; 
		public const String MandantFieldID = "Mandant"; 
		public const String WertFieldID = "Wert"; 
		public const String TimestampFieldID = "Timestamp"; 

		#endregion

		#region [ Public Properties ]

		/// <summary>
		/// Gets or sets column value in Tan column.
		/// This property is part of table primary key.
		/// </summary>
		public System.String Tan
		{
			get { return GetString( TanFieldID ); }
			set { this[ TanFieldID ] = value; }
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
		/// Gets or sets column value in Wert column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public System.Int32? Wert
		{
			// Wert may be null, which is different from 0; WertValue hides that difference by
			// returning the default value.
			get { return GetNullableInt32( WertFieldID ); }
			set { this[ WertFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Wert column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.Int32 WertValue
		{
			// When the column is NULL this returns the Int32 default of 0, so it cannot tell an
			// unset counter from a stored 0.
			get { return GetInt32( WertFieldID ); }
		}

		/// <summary>
		/// Gets or sets column value in Timestamp column.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public System.Byte[] Timestamp
		{
			get { return GetBytes( TimestampFieldID ); }
			set { this[ TimestampFieldID ] = value; }
		}

		/// <summary>
		/// Gets type of this entity.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof( EdiNormTansItem ); }
		}

		#endregion

		#region [ Public Static Create, Fetch and Delete Methods ]

		/// <summary>
		/// Instantiates EdiNormTansItem class item and assigns all
		/// index field values.
		/// </summary>
		public static EdiNormTansItem Create( IEntityAdapter adapter, System.String tan, System.String norm, System.Int32 adressat, System.Int16 mandant )
		{
			// Only builds the item in memory; nothing is read or written here.
			return new EdiNormTansItem( tan, norm, adressat, mandant ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches existing EdiNormTansItem class item using specified
		/// index field values.
		/// </summary>
		public static EdiNormTansItem Fetch( IEntityAdapter adapter, System.String tan, System.String norm, System.Int32 adressat, System.Int16 mandant )
		{
			// Reads committed data only.
			return Fetch( adapter, tan, norm, adressat, mandant, false );
		}

		/// <summary>
		/// Fetches existing EdiNormTansItem class item using specified
		/// index field values. Can specify option to fetch non-committed changes.
		/// </summary>
		public static EdiNormTansItem Fetch( IEntityAdapter adapter, System.String tan, System.String norm, System.Int32 adressat, System.Int16 mandant, Boolean uncommittedSnapshot )
		{
			var qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			// Tan is given as a string, so the match follows the stored string exactly.
			qp.AddClauseParameter( TanFieldID, tan );
			qp.AddClauseParameter( NormFieldID, norm );
			qp.AddClauseParameter( AdressatFieldID, adressat );
			qp.AddClauseParameter( MandantFieldID, mandant );
			return Fetch( adapter, qp );
		}

		/// <summary>
		/// Retrieve an instance of class EdiNormTansItem specified by query parameter list.
		/// </summary>
		public static EdiNormTansItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EdiNormTansItem>( parameters );
		}

		/// <summary>
		/// Deletes EdiNormTansItem class item based on
		/// specified index field values.
		/// </summary>
		public static Boolean Delete( IEntityAdapter adapter, System.String tan, System.String norm, System.Int32 adressat, System.Int16 mandant )
		{
			EdiNormTansItem item = new EdiNormTansItem( tan, norm, adressat, mandant );
			// Returns false when the delete does not succeed, instead of throwing.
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

	/// <summary>
	/// This class implements EdiNormTansItem collection set.
	/// </summary>


	[Serializable()]
	public class EdiNormTansSet : EntitySet<EdiNormTansItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormTansSet"/> class.
		/// </summary>
		public EdiNormTansSet()
		{
		}

		/// <summary>
		/// Gets type of entity in the set.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof( EdiNormTansItem ); }
		}

		#region [ Static Fetch Methods ]

		/// <summary>
		/// Fetches existing EdiNormTansSet class item using specified
		/// index field values.
		/// </summary>
		public static EdiNormTansSet Fetch( IEntityAdapter adapter, System.Int16 mandant )
		{
			// Loads every counter row for the given Mandant.
			return Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// Fetches committed database snapshot of existing EdiNormTansSet class item.
		/// </summary>
		public static EdiNormTansSet Fetch( IEntityAdapter adapter, System.Int16 mandant, Boolean uncommittedSnapshot )
		{
			var qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			qp.AddClauseParameter( EdiNormTansItem.MandantFieldID, mandant );
			return Fetch( adapter, qp );
		}

		/// <summary>
		/// Retrieve an instance of class EdiNormTansSet specified by query parameter list.
		/// </summary>
		public static EdiNormTansSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EdiNormTansSet>( parameters );
		}

		#endregion

		#region [ FindItem ]

		/// <summary>
		/// Finds EdiNormTansItem in the collection which matches specified
		/// index fields values.
		/// </summary>
		public EdiNormTansItem FindItem( System.String tan, System.String norm, System.Int32 adressat, System.Int16 mandant )
		{
			// Searches only the rows already loaded into this set and returns the first match.
			var parameters = new PredicatePropertyCollection();
			parameters.AddEquals( EdiNormTansItem.TanFieldID, tan );
			parameters.AddEquals( EdiNormTansItem.NormFieldID, norm );
			parameters.AddEquals( EdiNormTansItem.AdressatFieldID, adressat );
			parameters.AddEquals( EdiNormTansItem.MandantFieldID, mandant );
			return FindFirst( parameters );
		}

		#endregion
	}
}
