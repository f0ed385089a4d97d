using System;
using System.ComponentModel;
using System.Data;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
	{
	/// <summary>
	/// The <see cref="TempBilanzDefinitionItem" /> represents a single record belonging to the <see cref="TempBilanzDefinitionSet"/> object.
	/// </summary>
	/// <remarks>
	/// The entity item class is one of the core infrastructure classes of the Renlarex.OfficeLine.Data.Entities business object framework.<br/>
	/// An entity item class represents a single record of a table/view. An entity set class contains an enumeration of such records.
	/// </remarks>
	[Serializable]
	public class TempBilanzDefinitionItem : EntityItem
	   {
	   #region Field Name constants

	   /// <summary>
	   /// The <see cref="ConnIDFieldID" /> constant provides the name of the "ConnID" field.
	   /// </summary>
	   public const string ConnIDFieldID = "ConnID";

	   /// <summary>
	   /// The <see cref="IDFieldID" /> constant provides the name of the "ID" field.
	   /// </summary>
	   public const string IDFieldID = "ID";

	   /// <summary>
	   /// The <see cref="EbeneFieldID" /> constant provides the name of the "Ebene" field.
	   /// </summary>
	   public const string EbeneFieldID = "Ebene";

	   /// <summary>
	   /// The <see cref="BezeichnungFieldID" /> constant provides the name of the "Bezeichnung" field.
	   /// </summary>
	   public const string BezeichnungFieldID = "Bezeichnung";

	   /// <summary>
	   /// The <see cref="FormatierungFieldID" /> constant provides the name of the "Formatierung" field.
	   /// </summary>
	   public const string FormatierungFieldID = "Formatierung";

	   /// <summary>
	   /// The <see cref="VztFieldID" /> constant provides the name of the "Vzt" field.
	   /// </summary>
	   public const string VztFieldID = "Vzt";

	   /// <summary>
	   /// The <see cref="ArtFieldID" /> constant provides the name of the "Art" field.
	   /// </summary>
	   public const string ArtFieldID = "Art";

	   /// <summary>
	   /// The <see cref="PositionFieldID" /> constant provides the name of the "Position" field.
	   /// </summary>
	   public const string PositionFieldID = "Position";

	   /// <summary>
	   /// The <see cref="GruppeFieldID" /> constant provides the name of the "Gruppe" field.
	   /// </summary>
	   public const string GruppeFieldID = "Gruppe";

	   /// <summary>
	   /// The <see cref="FettFieldID" /> constant provides the name of the "Fett" field.
	   /// </summary>
	   public const string FettFieldID = "Fett";

	   /// <summary>
	   /// The <see cref="UnterstrichenFieldID" /> constant provides the name of the "Unterstrichen" field.
	   /// </summary>
	   public const string UnterstrichenFieldID = "Unterstrichen";

	   /// <summary>
	   /// The <see cref="KursivFieldID" /> constant provides the name of the "Kursiv" field.
	   /// </summary>
	   public const string KursivFieldID = "Kursiv";

	   /// <summary>
	   /// The <see cref="AnzeigeFieldID" /> constant provides the name of the "Anzeige" field.
	   /// </summary>
	   public const string AnzeigeFieldID = "Anzeige";

	   /// <summary>
	   /// The <see cref="TimestampFieldID" /> constant provides the name of the "Timestamp" field.
	   /// </summary>
	   public const string TimestampFieldID = "Timestamp";


	   #endregion

		#region constructors

		#region public TempBilanzDefinitionItem()

	    /// <summary>
		/// Initializes a new instance of the <see cref="TempBilanzDefinitionItem"/> class.
		/// </summary>
		public TempBilanzDefinitionItem()
           {
           }

	    #endregion

	    #region public TempBilanzDefinitionItem(int connID, int iD)

	    /// <summary>
	    /// Initializes a new instance of the <see cref="TempBilanzDefinitionItem"/> class.
	    /// </summary>
	    public TempBilanzDefinitionItem( int connID, int iD )
	       {
		   // Both key fields are written here, so an item built this way already carries the
		   // composite key that Fetch, Delete and FindItem match on.
		   ConnID = connID;
		   ID = iD;

	       }

	    #endregion


		#region public TempBilanzDefinitionItem(TempBilanzDefinitionItem source)

		/// <summary>
		/// Initializes a new instance of the <see cref="TempBilanzDefinitionItem"/> class from another <see cref="TempBilanzDefinitionItem"/>.
		/// </summary>
        public TempBilanzDefinitionItem( TempBilanzDefinitionItem source )
           {
           // Copies the field values of the source into this new item; the source instance is left
           // as it was.
           Clone( source );
           }

		#endregion

	    #endregion

		#region public int ConnID

		/// <summary>
		/// <para>Gets or sets the value of the database column <see cref="ConnID" />.</para>
		/// </summary>
	    public int ConnID
	       {
		   // ConnID is part of the composite key together with ID; the getter returns a plain int,
		   // so the column is expected to hold a value for every record.
		   get { return GetInt32( ConnIDFieldID ); }
		   set { this[ConnIDFieldID] = value; }
	       }

	    #endregion

	    #region public int ID

	    /// <summary>
	    /// <para>Gets or sets the value of the database column <see cref="ID" />.</para>
	    /// </summary>
	    public int ID
	       {
		   // ID is the second half of the composite key; a record is identified only by the pair
		   // ConnID and ID.
		   get { return GetInt32( IDFieldID ); }
		   set { this[IDFieldID] = value; }
	       }

	    #endregion

		#region public short? Ebene

		/// <summary>
		/// <para>Gets or sets the value of the database column <see cref="Ebene" />.</para>
		/// </summary>
	    public short? Ebene
	       {
		   // Returns null when the column holds no value, which EbeneValue does not allow for.
		   get { return GetNullableInt16( EbeneFieldID ); }
		   set { this[EbeneFieldID] = value; }
	       }


		/// <summary>
		/// <para>Gets the value of the database column <see cref="Ebene" />.</para>
		/// </summary>
	    [HiddenForDataBinding()]
		[Browsable (false)]
        public short EbeneValue
		   {
		   // Non-nullable view of Ebene; use the nullable Ebene property when the column may be
		   // empty.
		   get { return GetInt16( EbeneFieldID ); }
		   }



		#endregion

	    #region public string Bezeichnung

	    /// <summary>
	    /// <para>Gets or sets the value of the database column <see cref="Bezeichnung" />.</para>
	    /// </summary>
	    public string Bezeichnung
	       {
		   // May return null for an empty column; BezeichnungValue is the variant that never
		   // returns null.
		   get { return GetNullableString( BezeichnungFieldID ); }
		   set { this[BezeichnungFieldID] = value; }
	       }


	    /// <summary>
	    /// <para>Gets the value of the database column <see cref="Bezeichnung" />.</para>
	    /// </summary>
	    [HiddenForDataBinding()]
	    [Browsable (false)]
	    public string BezeichnungValue
	       {
		   get { return GetString( BezeichnungFieldID ); }
	       }



	    #endregion

		#region public int? Formatierung

		/// <summary>
		/// <para>Gets or sets the value of the database column <see cref="Formatierung" />.</para>
		/// </summary>
	    public int? Formatierung
	       {
		   // Nullable view of Formatierung; FormatierungValue reads the same column as a plain
		   // int.
		   get { return GetNullableInt32( FormatierungFieldID ); }
		   set { this[FormatierungFieldID] = value; }
	       }


		/// <summary>
		/// <para>Gets the value of the database column <see cref="Formatierung" />.</para>
		/// </summary>
	    [HiddenForDataBinding()]
		[Browsable (false)]
        public int FormatierungValue
		   {
		   get { return GetInt32( FormatierungFieldID ); }
		   }



		#endregion

	    #region public string Vzt

	    /// <summary>
	    /// <para>Gets or sets the value of the database column <see cref="Vzt" />.</para>
	    /// </summary>
	    public string Vzt
	       {
		   get { return GetNullableString( VztFieldID ); }
		   set { this[VztFieldID] = value; }
	       }


	    /// <summary>
	    /// <para>Gets the value of the database column <see cref="Vzt" />.</para>
	    /// </summary>
	    [HiddenForDataBinding()]
	    [Browsable (false)]
	    public string VztValue
	       {
		   get { return GetString( VztFieldID ); }
	       }



	    #endregion

	    #region public string Art

	    /// <summary>
	    /// <para>Gets or sets the value of the database column <see cref="Art" />.</para>
	    /// </summary>
	    public string Art
	       {
		   get { return GetNullableString( ArtFieldID ); }
		   set { this[ArtFieldID] = value; }
	       }


	    /// <summary>
	    /// <para>Gets the value of the database column <see cref="Art" />.</para>
	    /// </summary>
	    [HiddenForDataBinding()]
	    [Browsable (false)]
	    public string ArtValue
	       {
		   get { return GetString( ArtFieldID ); }
	       }



	    #endregion

	    #region public string Position

	    /// <summary>
	    /// <para>Gets or sets the value of the database column <see cref="Position" />.</para>
	    /// </summary>
	    public string Position
	       {
		   get { return GetNullableString( PositionFieldID ); }
		   set { this[PositionFieldID] = value; }
	       }


	    /// <summary>
	    /// <para>Gets the value of the database column <see cref="Position" />.</para>
	    /// </summary>
	    [HiddenForDataBinding()]
	    [Browsable (false)]
	    public string PositionValue
	       {
		   get { return GetString( PositionFieldID ); }
	       }



	    #endregion

	    #region public string Gruppe

	    /// <summary>
	    /// <para>Gets or sets the value of the database column <see cref="Gruppe" />.</para>
	    /// </summary>
	    public string Gruppe
	       {
		   get { return GetNullableString( GruppeFieldID ); }
		   set { this[GruppeFieldID] = value; }
	       }


	    /// <summary>
	    /// <para>Gets the value of the database column <see cref="Gruppe" />.</para>
	    /// </summary>
	    [HiddenForDataBinding()]
	    [Browsable (false)]
	    public string GruppeValue
	       {
		   get { return GetString( GruppeFieldID ); }
	       }



	    #endregion

		#region public bool Fett

		/// <summary>
		/// <para>Gets or sets the value of the database column <see cref="Fett" />.</para>
		/// </summary>
	    public bool Fett
	       {
		   // The column stores a short rather than a bit. Any non-zero value reads as true, so
		   // both -1 and 1 give true and only 0 gives false.
		   get { return Convert.ToBoolean( this.GetInt16( FettFieldID ) ); }
		   // True is written as -1 and false as 0, so other code that compares the raw column
		   // against -1 keeps working. Writing 1 instead would still read back as true here but
		   // would break such comparisons.
		   set { if( value )
                this[FettFieldID] = (short)-1;
                else
                this[FettFieldID] = (short)0;
            }
	       }



		#endregion

		#region public bool Unterstrichen

		/// <summary>
		/// <para>Gets or sets the value of the database column <see cref="Unterstrichen" />.</para>
		/// </summary>
	    public bool Unterstrichen
	       {
		   // Same short-based flag as Fett: any non-zero value reads as true.
		   get { return Convert.ToBoolean( this.GetInt16( UnterstrichenFieldID ) ); }
		   // Written as -1 for true and 0 for false, matching Fett and Kursiv.
		   set { if( value )
                this[UnterstrichenFieldID] = (short)-1;
                else
                this[UnterstrichenFieldID] = (short)0;
            }
	       }



		#endregion

		#region public bool Kursiv

		/// <summary>
		/// <para>Gets or sets the value of the database column <see cref="Kursiv" />.</para>
		/// </summary>
	    public bool Kursiv
	       {
		   // Same short-based flag as Fett: any non-zero value reads as true.
		   get { return Convert.ToBoolean( this.GetInt16( KursivFieldID ) ); }
		   // Written as -1 for true and 0 for false, matching Fett and Unterstrichen.
		   set { if( value )
                this[KursivFieldID] = (short)-1;
                else
                this[KursivFieldID] = (short)0;
            }
	       }



		#endregion

	    #region public string Anzeige

	    /// <summary>
	    /// <para>Gets or sets the value of the database column <see cref="Anzeige" />.</para>
	    /// </summary>
	    public string Anzeige
	       {
		   get { return GetNullableString( AnzeigeFieldID ); }
		   set { this[AnzeigeFieldID] = value; }
	       }


	    /// <summary>
	    /// <para>Gets the value of the database column <see cref="Anzeige" />.</para>
	    /// </summary>
	    [HiddenForDataBinding()]
	    [Browsable (false)]
	    public string AnzeigeValue
	       {
		   get { return GetString( AnzeigeFieldID ); }
	       }



	    #endregion

	    #region public byte[] Timestamp

	    /// <summary>
	    /// <para>Gets or sets the value of the database column <see cref="Timestamp" />.</para>
	    /// </summary>
	    [HiddenForDataBinding()]
	    [Browsable (false)]
	    public byte[] Timestamp
	       {
		   // The row version column, hidden from data binding and the property grid; it is kept
		   // with the record so the adapter can send it back on update and delete.
		   get { return GetBytes( TimestampFieldID ); }
		   set { this[TimestampFieldID] = value; }
	       }

	    #endregion

	    #region public override Type EntityType

	    /// <summary>
		/// Gets the Type object corresponding to this entity.
		/// </summary>
		public override Type EntityType
	       {
           get { return typeof( TempBilanzDefinitionItem ) ; }
	       }

		#endregion

		#region public static TempBilanzDefinitionItem Create(IEntityAdapter adapter ...)

	    /// <summary>
        /// Creates an instance of the <see cref="TempBilanzDefinitionItem" /> class with initial values.
	    /// </summary>
        public static TempBilanzDefinitionItem Create( IEntityAdapter adapter, int connID, int iD )
           {
           // Only the key fields are set here; every other column stays unset until it is
           // assigned.
           TempBilanzDefinitionItem item = new TempBilanzDefinitionItem( connID, iD );

           // The adapter must be attached before the item is saved through it.
           item.Adapter = adapter;
           return item;
           }

	    #endregion

		#region public static TempBilanzDefinitionItem Fetch(IEntityAdapter adapter, int connID, int iD)

	    /// <summary>
	    /// Fetches a <see cref="TempBilanzDefinitionItem"/> from the data source.
	    /// </summary>
	    /// <param name="adapter">The entity adapter.</param>
	    /// <param name="connID">The value of the field "ConnID".</param>
	    /// <param name="iD">The value of the field "ID".</param>
	    /// <returns></returns>
		public static TempBilanzDefinitionItem Fetch( IEntityAdapter adapter, int connID, int iD )
           {
           // Defaults to a normal read without an uncommitted snapshot.
           return Fetch( adapter, connID, iD, false );
           }


	    /// <summary>
	    /// Fetches a <see cref="TempBilanzDefinitionItem"/> from the data source.
	    /// </summary>
	    /// <param name="adapter">The entity adapter.</param>
	    /// <param name="connID">The value of the field "ConnID".</param>
	    /// <param name="iD">The value of the field "ID".</param>
        /// <param name="uncommittedSnapshot">Determines whether or not to use an uncommitted snapshot on a transaction isolation level supporting this feature, e.g. Microsoft SQL Server SNAPSHOT transation mode.</param>
	    /// <returns></returns>
		public static TempBilanzDefinitionItem Fetch( IEntityAdapter adapter, int connID, int iD, bool uncommittedSnapshot )
           {
           QueryParameterList parameters = new QueryParameterList();

		   parameters.UncommittedSnapshot = uncommittedSnapshot;
		   // Both key columns are added as clause parameters, so the query can match at most the
		   // one record with this key pair.
		   parameters.AddClauseParameter( "ConnID", connID );
		   parameters.AddClauseParameter( "ID", iD );
           return Fetch( adapter, parameters );
           }


		/// <summary>
		/// Fetches a <see cref="TempBilanzDefinitionItem"/> from the data source.
		/// </summary>
		/// <param name="adapter">The entity adapter.</param>
		public static TempBilanzDefinitionItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		   {
		   // Passes the parameters to the adapter unchanged; any filter and snapshot choice must
		   // already be set on them.
		   return adapter.Fetch<TempBilanzDefinitionItem>( parameters );
		   }


	    #endregion

	    #region public static bool Delete(IEntityAdapter adapter ...)



	    /// <summary>
	    /// Deletes a <see cref="TempBilanzDefinitionItem"/> from the data source.
	    /// </summary>
	    /// <param name="adapter">The entity adapter.</param>
		public static bool Delete( IEntityAdapter adapter, int connID, int iD )
           {
           // A bare item that carries only the key pair is enough for the delete, so the record is
           // never loaded first.
           TempBilanzDefinitionItem itemToDelete = new TempBilanzDefinitionItem( connID, iD );

		   // Returns false instead of throwing when the delete does not succeed, so callers must
		   // check the result.
		   return adapter.TryDelete( itemToDelete ).IsSucceeded;
           }



	    #endregion


	    /// <summary>
		/// Implements finalization of system and business related properties. Triggers the update on all constrained data.
		/// </summary>
		/// <param name="childEntity">If called through event forwarding, this is the parent entity, Null otherwise.</param>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
	       {
	       }

	   }
	}
