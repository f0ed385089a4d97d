using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
	{
	/// <summary>
	/// The <see cref="TempBilanzFehlerItem" /> represents a single record belonging to the <see cref="TempBilanzFehlerSet"/> object.
	/// </summary>
	/// <remarks>
	/// The entity item class is one of the core infrastructure classes of the Renlarex.OfficeLine.Data.Entities business object framework.<br/>
	/// An entity item class represents a single record of a table/view. An entity set class contains an enumeration of such records.
	/// </remarks>
	[Serializable]
	public class TempBilanzFehlerItem : EntityItem
	   {
	   #region Field Name constants

	   /// <summary>
	   /// The <see cref="ConnIDFieldID" /> constant provides the name of the "ConnID" field.
	   /// </summary>
	   public const string ConnIDFieldID = "ConnID";

	   /// <summary>
	   /// The <see cref="ArtFieldID" /> constant provides the name of the "Art" field.
	   /// </summary>
	   public const string ArtFieldID = "Art";

	   /// <summary>
	   /// The <see cref="KtoFieldID" /> constant provides the name of the "Kto" field.
	   /// </summary>
	   public const string KtoFieldID = "Kto";

	   /// <summary>
	   /// The <see cref="BeschreibungFieldID" /> constant provides the name of the "Beschreibung" field.
	   /// </summary>
	   public const string BeschreibungFieldID = "Beschreibung";

	   /// <summary>
	   /// The <see cref="MandantFieldID" /> constant provides the name of the "Mandant" field.
	   /// </summary>
	   public const string MandantFieldID = "Mandant";

	   /// <summary>
	   /// The <see cref="TimestampFieldID" /> constant provides the name of the "Timestamp" field.
	   /// </summary>
	   public const string TimestampFieldID = "Timestamp";


	   #endregion

		#region constructors

		#region public TempBilanzFehlerItem()

	    /// <summary>
		/// Initializes a new instance of the <see cref="TempBilanzFehlerItem"/> class.
		/// </summary>
		public TempBilanzFehlerItem()
           {
           }

	    #endregion

	    #region public TempBilanzFehlerItem(...)

		/// <summary>
		/// Initializes a new instance of the <see cref="TempBilanzFehlerItem"/> class from another <see cref="TempBilanzFehlerItem"/>.
		/// </summary>
        public TempBilanzFehlerItem( TempBilanzFehlerItem source )
           {
           // Copies the field values of the source into this new item.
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
		   // ConnID is read as a plain int, so a value is expected on every record.
		   get { return GetInt32( ConnIDFieldID ); }
		   set { this[ConnIDFieldID] = value; }
	       }

	    #endregion

		#region public short? Art

		/// <summary>
		/// <para>Gets or sets the value of the database column <see cref="Art" />.</para>
		/// </summary>
	    public short? Art
	       {
		   // Returns null when the column holds no value; ArtValue reads it as a plain short
		   // instead.
		   get { return GetNullableInt16( ArtFieldID ); }
		   set { this[ArtFieldID] = value; }
	       }


		/// <summary>
		/// <para>Gets the value of the database column <see cref="Art" />.</para>
		/// </summary>
	    [HiddenForDataBinding()]
		[Browsable (false)]
        public short ArtValue
		   {
		   get { return GetInt16( ArtFieldID ); }
		   }



		#endregion

	    #region public string Kto

	    /// <summary>
	    /// <para>Gets or sets the value of the database column <see cref="Kto" />.</para>
	    /// </summary>
	    public string Kto
	       {
		   // May return null; KtoValue is the variant that never returns null.
		   get { return GetNullableString( KtoFieldID ); }
		   set { this[KtoFieldID] = value; }
	       }


	    /// <summary>
	    /// <para>Gets the value of the database column <see cref="Kto" />.</para>
	    /// </summary>
	    [HiddenForDataBinding()]
	    [Browsable (false)]
	    public string KtoValue
	       {
		   get { return GetString( KtoFieldID ); }
	       }



	    #endregion

	    #region public string Beschreibung

	    /// <summary>
	    /// <para>Gets or sets the value of the database column <see cref="Beschreibung" />.</para>
	    /// </summary>
	    public string Beschreibung
	       {
		   get { return GetNullableString( BeschreibungFieldID ); }
		   set { this[BeschreibungFieldID] = value; }
	       }


	    /// <summary>
	    /// <para>Gets the value of the database column <see cref="Beschreibung" />.</para>
	    /// </summary>
	    [HiddenForDataBinding()]
	    [Browsable (false)]
	    public string BeschreibungValue
	       {
		   get { return GetString( BeschreibungFieldID ); }
	       }



	    #endregion

		#region public short? Mandant

		/// <summary>
		/// <para>Gets or sets the value of the database column <see cref="Mandant" />.</para>
		/// </summary>
	    public short? Mandant
	       {
		   // Nullable view of Mandant. Records whose Mandant is null are not matched by the
		   // Mandant filter in the set's Fetch.
		   get { return GetNullableInt16( MandantFieldID ); }
		   set { this[MandantFieldID] = value; }
	       }


		/// <summary>
		/// <para>Gets the value of the database column <see cref="Mandant" />.</para>
		/// </summary>
	    [HiddenForDataBinding()]
		[Browsable (false)]
        public short MandantValue
		   {
		   // Non-nullable view of Mandant; use the Mandant property when the column may be empty.
		   get { return GetInt16( MandantFieldID ); }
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
           get { return typeof( TempBilanzFehlerItem ) ; }
	       }

		#endregion

		#region public static TempBilanzFehlerItem Create(IEntityAdapter adapter ...)

	    /// <summary>
        /// Creates an instance of the <see cref="TempBilanzFehlerItem" /> class with initial values.
	    /// </summary>
        public static TempBilanzFehlerItem Create( IEntityAdapter adapter )
           {
		   // Unlike the definition item, no key fields are set here, so the caller must fill in
		   // every column before saving.
		   TempBilanzFehlerItem item = new TempBilanzFehlerItem();

		   // The adapter must be attached before the item is saved through it.
		   item.Adapter = adapter;
		   return item;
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
