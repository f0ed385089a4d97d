using System;
using System.ComponentModel;
using System.Data.SqlTypes;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class implements table based entity 'EdiNormSatzauswahl'.
	/// </summary>
	[Serializable()]
	public class EdiNormSatzauswahlItem : EntityItem
	{
		#region [ Public Constructors ]

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormSatzauswahlItem" /> class.
		/// </summary>
		public EdiNormSatzauswahlItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormSatzauswahlItem" /> class
		/// with the specified fields supporting index.
		/// </summary>
		public EdiNormSatzauswahlItem( System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.String gruppe, System.Int16 mandant )
		{
			// Gruppe is a key column in addition to the parent's five, so one field can hold
			// several entries that differ only in Gruppe.
			Feld = feld;
			Satzart = satzart;
			Norm = norm;
			Adressat = adressat;
			Gruppe = gruppe;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormSatzauswahlItem" /> class by cloning
		/// source.
		/// </summary>
		/// <param name="source">source to copy from</param>
		public EdiNormSatzauswahlItem( EdiNormSatzauswahlItem source )
		{
			// Clone copies every value of the source, the key and the Timestamp included.
			Clone( source );
		}

		#endregion

		#region [ Public Fields ]

		/// <summary>
		/// These names must match the column names, because queries and predicates are built from
		/// them.
		/// </summary>
		public const String FeldFieldID = "Feld"; 
		public const String SatzartFieldID = "Satzart"; 
		public const String NormFieldID = "Norm"; 
		public const String AdressatFieldID = "Adressat"; 
		public const String GruppeFieldID = "Gruppe"; 
		public const String MandantFieldID = "Mandant"; 
		public const String BezeichnungFieldID = "Bezeichnung"; 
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
		/// Gets or sets column value in Gruppe column.
		/// This property is part of table primary key.
		/// </summary>
		public System.String Gruppe
		{
			get { return GetString( GruppeFieldID ); }
			set { this[ GruppeFieldID ] = value; }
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
		/// Gets or sets column value in Bezeichnung column.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		public String Bezeichnung
		{
			// Bezeichnung may be null; BezeichnungValue gives the default value instead of null.
			get { return GetNullableString( BezeichnungFieldID ); }
			set { this[ BezeichnungFieldID ] = value; }
		}

		/// <summary>
		/// Gets or sets column value in Bezeichnung column
		/// returning default value if NULL is stored in database.
		/// NULL value is stored as DBNull.Value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public String BezeichnungValue
		{
			get { return GetString( BezeichnungFieldID ); }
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
			get { return typeof( EdiNormSatzauswahlItem ); }
		}

		#endregion

		#region [ Public Static Create, Fetch and Delete Methods ]

		/// <summary>
		/// Instantiates EdiNormSatzauswahlItem class item and assigns all
		/// index field values.
		/// </summary>
		public static EdiNormSatzauswahlItem Create( IEntityAdapter adapter, System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.String gruppe, System.Int16 mandant )
		{
			// The item is only created in memory with its key and adapter; saving is up to the
			// caller.
			return new EdiNormSatzauswahlItem( feld, satzart, norm, adressat, gruppe, mandant ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches existing EdiNormSatzauswahlItem class item using specified
		/// index field values.
		/// </summary>
		public static EdiNormSatzauswahlItem Fetch( IEntityAdapter adapter, System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.String gruppe, System.Int16 mandant )
		{
			// Always reads committed data only.
			return Fetch( adapter, feld, satzart, norm, adressat, gruppe, mandant, false );
		}

		/// <summary>
		/// Fetches existing EdiNormSatzauswahlItem class item using specified
		/// index field values. Can specify option to fetch non-committed changes.
		/// </summary>
		public static EdiNormSatzauswahlItem Fetch( IEntityAdapter adapter, System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.String gruppe, System.Int16 mandant, Boolean uncommittedSnapshot )
		{
			var qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			qp.AddClauseParameter( FeldFieldID, feld );
			qp.AddClauseParameter( SatzartFieldID, satzart );
			qp.AddClauseParameter( NormFieldID, norm );
			qp.AddClauseParameter( AdressatFieldID, adressat );
			qp.AddClauseParameter( GruppeFieldID, gruppe );
			qp.AddClauseParameter( MandantFieldID, mandant );
			return Fetch( adapter, qp );
		}

		/// <summary>
		/// Retrieve an instance of class EdiNormSatzauswahlItem specified by query parameter list.
		/// </summary>
		public static EdiNormSatzauswahlItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EdiNormSatzauswahlItem>( parameters );
		}

		/// <summary>
		/// Deletes EdiNormSatzauswahlItem class item based on
		/// specified index field values.
		/// </summary>
		public static Boolean Delete( IEntityAdapter adapter, System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.String gruppe, System.Int16 mandant )
		{
			// Only the key values are set; they are enough to address the row.
			EdiNormSatzauswahlItem item = new EdiNormSatzauswahlItem( feld, satzart, norm, adressat, gruppe, mandant );
			// Returns false rather than throwing when the delete does not succeed.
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
	/// This class implements EdiNormSatzauswahlItem collection set.
	/// </summary>


	[Serializable()]
	public class EdiNormSatzauswahlSet : EntitySet<EdiNormSatzauswahlItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="EdiNormSatzauswahlSet"/> class.
		/// </summary>
		public EdiNormSatzauswahlSet()
		{
		}

		/// <summary>
		/// Gets type of entity in the set.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof( EdiNormSatzauswahlItem ); }
		}

		#region [ Static Fetch Methods ]

		/// <summary>
		/// Fetches existing EdiNormSatzauswahlSet class item using specified
		/// index field values.
		/// </summary>
		public static EdiNormSatzauswahlSet Fetch( IEntityAdapter adapter, System.Int16 mandant )
		{
			// Loads every row for the given Mandant.
			return Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// Fetches committed database snapshot of existing EdiNormSatzauswahlSet class item.
		/// </summary>
		public static EdiNormSatzauswahlSet Fetch( IEntityAdapter adapter, System.Int16 mandant, Boolean uncommittedSnapshot )
		{
			var qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			qp.AddClauseParameter( EdiNormSatzauswahlItem.MandantFieldID, mandant );
			return Fetch( adapter, qp );
		}

		/// <summary>
		/// Retrieve an instance of class EdiNormSatzauswahlSet specified by query parameter list.
		/// </summary>
		public static EdiNormSatzauswahlSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EdiNormSatzauswahlSet>( parameters );
		}

		#endregion

		#region [ FindItem ]

		/// <summary>
		/// Finds EdiNormSatzauswahlItem in the collection which matches specified
		/// index fields values.
		/// </summary>
		public EdiNormSatzauswahlItem FindItem( System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.String gruppe, System.Int16 mandant )
		{
			// Searches only the items already in this set and returns the first match, with no
			// database access.
			var parameters = new PredicatePropertyCollection();
			parameters.AddEquals( EdiNormSatzauswahlItem.FeldFieldID, feld );
			parameters.AddEquals( EdiNormSatzauswahlItem.SatzartFieldID, satzart );
			parameters.AddEquals( EdiNormSatzauswahlItem.NormFieldID, norm );
			parameters.AddEquals( EdiNormSatzauswahlItem.AdressatFieldID, adressat );
			parameters.AddEquals( EdiNormSatzauswahlItem.GruppeFieldID, gruppe );
			parameters.AddEquals( EdiNormSatzauswahlItem.MandantFieldID, mandant );
			return FindFirst( parameters );
		}


		/// <summary>
		/// Fetches existing EdiNormSatzauswahlSet class item using specified
		/// index field values. Can specify option to fetch non-committed changes.
		/// </summary>
		public static EdiNormSatzauswahlSet Fetch( IEntityAdapter adapter, System.Int16 feld, System.String satzart, System.String norm, System.Int32 adressat, System.Int16 mandant, Boolean uncommittedSnapshot )
		{
			// Leaves out Gruppe, so the parent item's relation uses this overload to get all
			// entries for one field.
			var qp = new QueryParameterList();
			qp.UncommittedSnapshot = uncommittedSnapshot;
			qp.AddClauseParameter( EdiNormSatzauswahlItem.FeldFieldID, feld );
			qp.AddClauseParameter( EdiNormSatzauswahlItem.SatzartFieldID, satzart );
			qp.AddClauseParameter( EdiNormSatzauswahlItem.NormFieldID, norm );
			qp.AddClauseParameter( EdiNormSatzauswahlItem.AdressatFieldID, adressat );
			qp.AddClauseParameter( EdiNormSatzauswahlItem.MandantFieldID, mandant );
			return Fetch( adapter, qp );
		}

		#endregion
	}
}
