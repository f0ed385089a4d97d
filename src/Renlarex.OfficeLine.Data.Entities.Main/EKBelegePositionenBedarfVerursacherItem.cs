using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// EKBelegePositionenBedarfVerursacherItem.
	/// </summary>
    [System.Serializable]
    public class EKBelegePositionenBedarfVerursacherItem : EntityItem
    {
        
        #region Constructors
        /// <summary>
	    /// Initializes a new instance of the <b>EKBelegePositionenBedarfVerursacherItem</b> class.
	    /// </summary>
        public EKBelegePositionenBedarfVerursacherItem()
            : base()
        {
        }
        
        /// <summary>
	    /// Initializes a new instance of the <b>EKBelegePositionenBedarfVerursacherItem</b> class.
	    /// </summary>
        /// <param name="belPosID">Value for field BelPosID.</param>
        /// <param name="verursachertyp">Value for field Verursachertyp.</param>
        /// <param name="verursacherID">Value for field VerursacherID.</param>
        /// <param name="verursacherSubID">Value for field VerursacherSubID.</param>
        /// <param name="mandant">Value for field Mandant.</param>
        public EKBelegePositionenBedarfVerursacherItem(int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant) 
            : base()
        {

            // The five values set here are the same five that Fetch, Delete and FindItem match on,
            // so together they identify one record; leaving any unset makes those lookups match on
            // the field's default instead.
            this.BelPosID = belPosID;
            this.Verursachertyp = verursachertyp;
            this.VerursacherID = verursacherID;
            this.VerursacherSubID = verursacherSubID;
            this.Mandant = mandant;
        }
        
        /// <summary>
	    /// Initializes a new instance of the <b>EKBelegePositionenBedarfVerursacherItem</b> class.
	    /// </summary>
        /// <param name="source">The source <see cref="EKBelegePositionenBedarfVerursacherItem"/> to clone from.</param>
        public EKBelegePositionenBedarfVerursacherItem(EKBelegePositionenBedarfVerursacherItem source)
            : base()
        {
            // All field values come from the source through the base Clone, so the copy starts
            // with the same key and data as the source.
            this.Clone(source);
        }
        #endregion
    
    
        #region Properties

        /// <summary>
        /// Gets or sets the "BelPosID" field value.<br/>
        /// 
        /// Description: ID Belegposition<br/>
        /// Label: Belegposition<br/>
        /// Dim name: 
        /// </summary>
        public int BelPosID {
            // The getter reads the field by its ID string, so the constant and the stored field
            // name must stay equal or the value is not found.
            get { return this.GetInt32(BelPosIDFieldID); }
            set { this[BelPosIDFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the "Verursachertyp" field value.<br/>
        /// 
        /// Description: Verursachertyp<br/>
        /// Label: Verursachertyp<br/>
        /// Dim name: 
        /// </summary>
        public short Verursachertyp {
            get { return this.GetInt16(VerursachertypFieldID); }
            set { this[VerursachertypFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the "VerursacherID" field value.<br/>
        /// 
        /// Description: ID Verursacher<br/>
        /// Label: ID Verursacher<br/>
        /// Dim name: 
        /// </summary>
        public int VerursacherID {
            get { return this.GetInt32(VerursacherIDFieldID); }
            set { this[VerursacherIDFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the "VerursacherSubID" field value.<br/>
        /// 
        /// Description: ID des Sub-Verursachers<br/>
        /// Label: ID des Sub-Verursachers<br/>
        /// Dim name: 
        /// </summary>
        public int VerursacherSubID {
            get { return this.GetInt32(VerursacherSubIDFieldID); }
            set { this[VerursacherSubIDFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the "Mandant" field value.<br/>
        /// 
        /// Description: Mandant<br/>
        /// Label: Mandant<br/>
        /// Dim name: 
        /// </summary>
        public short Mandant {
            get { return this.GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        

		/// <summary>
        /// Gets or sets the "ReferenzID" field value.<br/>
        /// 
        /// Description: ID für Verweis auf Verursacher<br/>
		/// Label: ID für Verweis auf Verursacher<br/>
        /// Dim name:
		/// </summary>
        public System.Nullable<int> ReferenzID {
            // Null here means no reference is stored; the property keeps that apart from a stored
            // zero.
            get { return this.GetNullableInt32(ReferenzIDFieldID); }
            set { this[ReferenzIDFieldID] = value; }
        }
        

		/// <summary>
        /// Gets the "ReferenzID" field unboxed value.
		/// </summary>
		/// <remarks>
        /// This property return the value of the field regardless
		/// it is null or not.<br/>
        /// This is a facility for databinding only !!!<br/>
        /// To retrieve a potential null value, use the nullable <b>ReferenzID</b> property instead.
		/// </remarks>
        /// <returns>An <see cref="int"/> value that represents the <b>ReferenzIDValue</b> field.</returns>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int ReferenzIDValue {
            // Reads the same field as ReferenzID but as a plain int, so a null field cannot be
            // told apart here; use ReferenzID when null matters.
            get { return this.GetInt32(ReferenzIDFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the "ReferenzSubID" field value.<br/>
        /// 
        /// Description: ID Referenzobjekt<br/>
        /// Label: Referenzobjekt<br/>
        /// Dim name: 
        /// </summary>
        public System.Nullable<int> ReferenzSubID {
            get { return this.GetNullableInt32(ReferenzSubIDFieldID); }
            set { this[ReferenzSubIDFieldID] = value; }
        }
        

		/// <summary>
        /// Gets the "ReferenzSubID" field unboxed value.
		/// </summary>
		/// <remarks>
        /// This property return the value of the field regardless
		/// it is null or not.<br/>
        /// This is a facility for databinding only !!!<br/>
        /// To retrieve a potential null value, use the nullable <b>ReferenzSubID</b> property instead.
		/// </remarks>
        /// <returns>An <see cref="int"/> value that represents the <b>ReferenzSubIDValue</b> field.</returns>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int ReferenzSubIDValue {
            // Plain int view of ReferenzSubID for data binding only; a null field gives no null
            // here, so check ReferenzSubID first when it matters.
            get { return this.GetInt32(ReferenzSubIDFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the "MengeBasis" field value.<br/>
        /// 
        /// Description: Basismenge des Materialbedarfs.<br/>
        /// Label: Menge Basis<br/>
        /// Dim name: 
        /// </summary>
        public System.Nullable<decimal> MengeBasis {
            get { return this.GetNullableDecimal(MengeBasisFieldID); }
            set { this[MengeBasisFieldID] = value; }
        }
        

		/// <summary>
        /// Gets the "MengeBasis" field unboxed value.
		/// </summary>
		/// <remarks>
        /// This property return the value of the field regardless
		/// it is null or not.<br/>
        /// This is a facility for databinding only !!!<br/>
        /// To retrieve a potential null value, use the nullable <b>MengeBasis</b> property instead.
		/// </remarks>
        /// <returns>An <see cref="decimal"/> value that represents the <b>MengeBasisValue</b> field.</returns>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal MengeBasisValue {
            // Plain decimal view of MengeBasis for binding; code that must know whether a quantity
            // was set should read MengeBasis.
            get { return this.GetDecimal(MengeBasisFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the "Timestamp" field value.<br/>
        /// 
        /// Description: Timestamp für Mehrbenutzerbetrieb<br/>
        /// Label: Zeitstempel Mehrbenutzerbetrieb<br/>
        /// Dim name: 
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp {
            // The timestamp is kept with the record for multi-user work and is hidden from binding
            // and browsing so that users cannot edit it.
            get { return this.GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        

        /// <summary>
        /// Gets the type of this entity item.
        /// </summary>
        /// <returns>The type of this entity item.</returns>
        public override Type EntityType { get { return typeof(EKBelegePositionenBedarfVerursacherItem); } }
        #endregion
        
        
        #region Field IDs
        /// <summary>
        /// The ID used to reference the field "BelPosID" field.
        /// </summary>
        public const string BelPosIDFieldID = "BelPosID";
        
	    /// <summary>
        /// The ID used to reference the field "Verursachertyp" field.
        /// </summary>
        public const string VerursachertypFieldID = "Verursachertyp";
        
	    /// <summary>
        /// The ID used to reference the field "VerursacherID" field.
        /// </summary>
        public const string VerursacherIDFieldID = "VerursacherID";
        
	    /// <summary>
        /// The ID used to reference the field "VerursacherSubID" field.
        /// </summary>
        public const string VerursacherSubIDFieldID = "VerursacherSubID";
        
	    /// <summary>
        /// The ID used to reference the field "Mandant" field.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        
	    /// <summary>
        /// The ID used to reference the field "ReferenzID" field.
        /// </summary>
        public const string ReferenzIDFieldID = "ReferenzID";
        
	    /// <summary>
        /// The ID used to reference the field "ReferenzSubID" field.
        /// </summary>
        public const string ReferenzSubIDFieldID = "ReferenzSubID";
        
	    /// <summary>
        /// The ID used to reference the field "MengeBasis" field.
        /// </summary>
        public const string MengeBasisFieldID = "MengeBasis";
        
	    /// <summary>
        /// The ID used to reference the field "Timestamp" field.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion
        
        
        #region Static Methods
        /// <summary>
        /// Creates a new item.
        /// </summary>
        /// <param name="adapter">An <see cref="IEntityAdapter"/> where the entity is created into.</param>
        /// <param name="belPosID">The BelPosID value.</param>
        /// <param name="verursachertyp">The Verursachertyp value.</param>
        /// <param name="verursacherID">The VerursacherID value.</param>
        /// <param name="verursacherSubID">The VerursacherSubID value.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <returns>A new item.</returns>
        public static EKBelegePositionenBedarfVerursacherItem Create(IEntityAdapter adapter, int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            // The adapter is attached only here, not in the constructor, so an item built with new
            // has no adapter until one is set.
            return new EKBelegePositionenBedarfVerursacherItem(belPosID, verursachertyp, verursacherID, verursacherSubID, mandant){ Adapter = adapter };
        }
        
        /// <summary>
        /// Creates an item and fetches it from the adapter.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> from which to fetch the entity item.</param>
        /// <param name="belPosID">The BelPosID value.</param>
        /// <param name="verursachertyp">The Verursachertyp value.</param>
        /// <param name="verursacherID">The VerursacherID value.</param>
        /// <param name="verursacherSubID">The VerursacherSubID value.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <returns>The item created.</returns>
        public static EKBelegePositionenBedarfVerursacherItem Fetch(IEntityAdapter adapter, int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            // Defaults to a normal read; callers who accept uncommitted data must use the overload
            // with the flag.
            return EKBelegePositionenBedarfVerursacherItem.Fetch(adapter, belPosID, verursachertyp, verursacherID, verursacherSubID, mandant, false);
        }
        
        /// <summary>
        /// Creates an item and fetches it from the adapter.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> from which to fetch the entity item.</param>
        /// <param name="belPosID">The BelPosID value.</param>
        /// <param name="verursachertyp">The Verursachertyp value.</param>
        /// <param name="verursacherID">The VerursacherID value.</param>
        /// <param name="verursacherSubID">The VerursacherSubID value.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <param name="uncommittedSnapshot">Whether "Dirty Read" has to be used or not.</param>
        /// <returns>The item created.</returns>
        public static EKBelegePositionenBedarfVerursacherItem Fetch(IEntityAdapter adapter, int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // When true the lookup may see data that other sessions have not yet committed; false
            // keeps to committed data.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            // Each key field is added as an equality clause, so all five must match for the record
            // to be returned.
            parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
            parameters.AddClauseParameter(VerursachertypFieldID, verursachertyp);
            parameters.AddClauseParameter(VerursacherIDFieldID, verursacherID);
            parameters.AddClauseParameter(VerursacherSubIDFieldID, verursacherSubID);
            parameters.AddClauseParameter(MandantFieldID, mandant);

            return EKBelegePositionenBedarfVerursacherItem.Fetch(adapter, parameters);
        }
        
        /// <summary>
        /// Fetches an <see cref="EKBelegePositionenBedarfVerursacherItem"/> from the adapter, through parameters.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> to fetch from.</param>
        /// <param name="parameters">The query parameters.</param>
        /// <returns>The item fetched.</returns>
        public static EKBelegePositionenBedarfVerursacherItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // What comes back when no record matches is decided by the adapter, not here.
            return adapter.Fetch<EKBelegePositionenBedarfVerursacherItem>(parameters);
        }
        
        /// <summary>
        /// Deletes an <see cref="EKBelegePositionenBedarfVerursacherItem"/> from the adapter, through key parameters.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> to delete from.</param>
        /// <param name="belPosID">The BelPosID value.</param>
        /// <param name="verursachertyp">The Verursachertyp value.</param>
        /// <param name="verursacherID">The VerursacherID value.</param>
        /// <param name="verursacherSubID">The VerursacherSubID value.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <returns><b>true</b> if the item has been deleted; <b>false</b> otherwise.</returns>
        public static bool Delete(IEntityAdapter adapter, int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            // A key-only item is enough to name the record to delete; none of its other fields are
            // loaded or needed.
            EKBelegePositionenBedarfVerursacherItem entity = new EKBelegePositionenBedarfVerursacherItem(belPosID, verursachertyp, verursacherID, verursacherSubID, mandant);
            
            // TryDelete reports failure in its result instead of throwing, so a missing record or
            // a refused delete gives false.
            var result = adapter.TryDelete(entity);
            return result.IsSucceeded;
        }
        #endregion
        
        
        #region Relations Update
        /// <summary>
        /// Updates the data of the parent entities.
        /// </summary>
        /// <param name="childEntity">The child entity updated.</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
    }
}
