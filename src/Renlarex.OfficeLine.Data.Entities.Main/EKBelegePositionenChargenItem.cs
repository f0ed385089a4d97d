using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// EKBelegePositionenChargenItem.
	/// </summary>
    [System.Serializable]
    public class EKBelegePositionenChargenItem : EntityItem
    {
        
        #region Constructors
        /// <summary>
	    /// Initializes a new instance of the <b>EKBelegePositionenChargenItem</b> class.
	    /// </summary>
        public EKBelegePositionenChargenItem()
            : base()
        {
        }
        
        /// <summary>
	    /// Initializes a new instance of the <b>EKBelegePositionenChargenItem</b> class.
	    /// </summary>
        /// <param name="belPosId">Value for field BelPosId.</param>
        /// <param name="platzID">Value for field PlatzID.</param>
        /// <param name="charge">Value for field Charge.</param>
        /// <param name="mandant">Value for field Mandant.</param>
        public EKBelegePositionenChargenItem(int belPosId, int platzID, string charge, short mandant) 
            : base()
        {

            // These four values form the key used by Fetch, Delete and FindItem; Charge is part of
            // it, so the same place and line with another batch is a separate record.
            this.BelPosId = belPosId;
            this.PlatzID = platzID;
            this.Charge = charge;
            this.Mandant = mandant;
        }
        
        /// <summary>
	    /// Initializes a new instance of the <b>EKBelegePositionenChargenItem</b> class.
	    /// </summary>
        /// <param name="source">The source <see cref="EKBelegePositionenChargenItem"/> to clone from.</param>
        public EKBelegePositionenChargenItem(EKBelegePositionenChargenItem source)
            : base()
        {
            // Copies every field from the source through the base Clone, key included.
            this.Clone(source);
        }
        #endregion
    
    
        #region Properties

        /// <summary>
        /// Gets or sets the "BelPosId" field value.<br/>
        /// 
        /// Description: BelPosId<br/>
        /// Label: BelPosId<br/>
        /// Dim name: 
        /// </summary>
        public int BelPosId {
            // The field ID is spelled BelPosId here, unlike BelPosID in the demand source record,
            // and lookups must use this exact spelling.
            get { return this.GetInt32(BelPosIdFieldID); }
            set { this[BelPosIdFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the "PlatzID" field value.<br/>
        /// 
        /// Description: Platz ID<br/>
        /// Label: Lagerplatz<br/>
        /// Dim name: 
        /// </summary>
        public int PlatzID {
            get { return this.GetInt32(PlatzIDFieldID); }
            set { this[PlatzIDFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the "Charge" field value.<br/>
        /// 
        /// Description: Charge<br/>
        /// Label: Charge<br/>
        /// Dim name: 
        /// </summary>
        public string Charge {
            // Charge is a string key part; a null batch is passed on unchanged to the queries that
            // use it.
            get { return this.GetString(ChargeFieldID); }
            set { this[ChargeFieldID] = value; }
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
        /// Gets or sets the "BestandsID" field value.<br/>
        /// 
        /// Description: BestandsID<br/>
		/// Label: BestandsID<br/>
        /// Dim name:
		/// </summary>
        public System.Nullable<int> BestandsID {
            // Null means no stock record is linked to this line.
            get { return this.GetNullableInt32(BestandsIDFieldID); }
            set { this[BestandsIDFieldID] = value; }
        }
        

		/// <summary>
        /// Gets the "BestandsID" field unboxed value.
		/// </summary>
		/// <remarks>
        /// This property return the value of the field regardless
		/// it is null or not.<br/>
        /// This is a facility for databinding only !!!<br/>
        /// To retrieve a potential null value, use the nullable <b>BestandsID</b> property instead.
		/// </remarks>
        /// <returns>An <see cref="int"/> value that represents the <b>BestandsIDValue</b> field.</returns>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int BestandsIDValue {
            // Plain int view for binding; cannot show a null BestandsID.
            get { return this.GetInt32(BestandsIDFieldID); }
        }
        

		/// <summary>
        /// Gets or sets the "BelPosStID" field value.<br/>
        /// 
        /// Description: Id der Stückliste<br/>
		/// Label: Stückliste<br/>
        /// Dim name:
		/// </summary>
        public System.Nullable<int> BelPosStID {
            get { return this.GetNullableInt32(BelPosStIDFieldID); }
            set { this[BelPosStIDFieldID] = value; }
        }
        

		/// <summary>
        /// Gets the "BelPosStID" field unboxed value.
		/// </summary>
		/// <remarks>
        /// This property return the value of the field regardless
		/// it is null or not.<br/>
        /// This is a facility for databinding only !!!<br/>
        /// To retrieve a potential null value, use the nullable <b>BelPosStID</b> property instead.
		/// </remarks>
        /// <returns>An <see cref="int"/> value that represents the <b>BelPosStIDValue</b> field.</returns>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int BelPosStIDValue {
            // Plain int view for binding; cannot show a null BelPosStID.
            get { return this.GetInt32(BelPosStIDFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the "Menge" field value.<br/>
        /// 
        /// Description: Menge<br/>
        /// Label: Menge<br/>
        /// Dim name: 
        /// </summary>
        public System.Nullable<decimal> Menge {
            get { return this.GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }
        

		/// <summary>
        /// Gets the "Menge" field unboxed value.
		/// </summary>
		/// <remarks>
        /// This property return the value of the field regardless
		/// it is null or not.<br/>
        /// This is a facility for databinding only !!!<br/>
        /// To retrieve a potential null value, use the nullable <b>Menge</b> property instead.
		/// </remarks>
        /// <returns>An <see cref="decimal"/> value that represents the <b>MengeValue</b> field.</returns>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal MengeValue {
            // Plain decimal view for binding; read Menge to tell an unset quantity from a stored
            // one.
            get { return this.GetDecimal(MengeFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the "KZBestandBuchen" field value.<br/>
        /// 
        /// Description: Gibt an, ob der Bestand durch das LP-Interface gebucht ist<br/>
        /// Label: KZBestandBuchen<br/>
        /// Dim name: 
        /// </summary>
        public bool KZBestandBuchen {
            // The flag is stored as a short; any non-zero value reads as true, not only -1.
            get { return Convert.ToBoolean(this.GetInt16(KZBestandBuchenFieldID)); }
            // True is written as -1 and false as 0, so a stored value is always one of these two
            // after a set.
            set { if (value) { this[KZBestandBuchenFieldID] = (short)-1; } else { this[KZBestandBuchenFieldID] = (short)0; } }
        }
        

        /// <summary>
        /// Gets or sets the "MengeLPGebucht" field value.<br/>
        /// 
        /// Description: Bereits vom LP-Interface gebuchte Menge<br/>
        /// Label: Menge LP Gebucht<br/>
        /// Dim name: 
        /// </summary>
        public System.Nullable<decimal> MengeLPGebucht {
            get { return this.GetNullableDecimal(MengeLPGebuchtFieldID); }
            set { this[MengeLPGebuchtFieldID] = value; }
        }
        

		/// <summary>
        /// Gets the "MengeLPGebucht" field unboxed value.
		/// </summary>
		/// <remarks>
        /// This property return the value of the field regardless
		/// it is null or not.<br/>
        /// This is a facility for databinding only !!!<br/>
        /// To retrieve a potential null value, use the nullable <b>MengeLPGebucht</b> property instead.
		/// </remarks>
        /// <returns>An <see cref="decimal"/> value that represents the <b>MengeLPGebuchtValue</b> field.</returns>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal MengeLPGebuchtValue {
            // Plain decimal view of MengeLPGebucht for binding only; it cannot show a null amount.
            get { return this.GetDecimal(MengeLPGebuchtFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the "Timestamp" field value.<br/>
        /// 
        /// Description: Zeitstempel für Mehrbenutzerbetrieb<br/>
        /// Label: Zeitstempel für Mehrbenutzerbetrieb<br/>
        /// Dim name: 
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp {
            // Kept with the record for multi-user work and hidden from binding and browsing.
            get { return this.GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        

        /// <summary>
        /// Gets the type of this entity item.
        /// </summary>
        /// <returns>The type of this entity item.</returns>
        public override Type EntityType { get { return typeof(EKBelegePositionenChargenItem); } }
        #endregion
        
        
        #region Field IDs
        /// <summary>
        /// The ID used to reference the field "BelPosId" field.
        /// </summary>
        public const string BelPosIdFieldID = "BelPosId";
        
	    /// <summary>
        /// The ID used to reference the field "PlatzID" field.
        /// </summary>
        public const string PlatzIDFieldID = "PlatzID";
        
	    /// <summary>
        /// The ID used to reference the field "Charge" field.
        /// </summary>
        public const string ChargeFieldID = "Charge";
        
	    /// <summary>
        /// The ID used to reference the field "Mandant" field.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        
	    /// <summary>
        /// The ID used to reference the field "BestandsID" field.
        /// </summary>
        public const string BestandsIDFieldID = "BestandsID";

        /// <summary>
        /// The ID used to reference the field "BelPosStID" field.
        /// </summary>
        public const string BelPosStIDFieldID = "BelPosStID";
        
	    /// <summary>
        /// The ID used to reference the field "Menge" field.
        /// </summary>
        public const string MengeFieldID = "Menge";
        
	    /// <summary>
        /// The ID used to reference the field "KZBestandBuchen" field.
        /// </summary>
        public const string KZBestandBuchenFieldID = "KZBestandBuchen";
        
	    /// <summary>
        /// The ID used to reference the field "MengeLPGebucht" field.
        /// </summary>
        public const string MengeLPGebuchtFieldID = "MengeLPGebucht";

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
        /// <param name="belPosId">The BelPosId value.</param>
        /// <param name="platzID">The PlatzID value.</param>
        /// <param name="charge">The Charge value.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <returns>A new item.</returns>
        public static EKBelegePositionenChargenItem Create(IEntityAdapter adapter, int belPosId, int platzID, string charge, short mandant)
        {
            // The adapter is attached only here; an item built directly has none.
            return new EKBelegePositionenChargenItem(belPosId, platzID, charge, mandant){ Adapter = adapter };
        }
        
        /// <summary>
        /// Creates an item and fetches it from the adapter.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> from which to fetch the entity item.</param>
        /// <param name="belPosId">The BelPosId value.</param>
        /// <param name="platzID">The PlatzID value.</param>
        /// <param name="charge">The Charge value.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <returns>The item created.</returns>
        public static EKBelegePositionenChargenItem Fetch(IEntityAdapter adapter, int belPosId, int platzID, string charge, short mandant)
        {
            // Defaults to a committed read.
            return EKBelegePositionenChargenItem.Fetch(adapter, belPosId, platzID, charge, mandant, false);
        }
        
        /// <summary>
        /// Creates an item and fetches it from the adapter.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> from which to fetch the entity item.</param>
        /// <param name="belPosId">The BelPosId value.</param>
        /// <param name="platzID">The PlatzID value.</param>
        /// <param name="charge">The Charge value.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <param name="uncommittedSnapshot">Whether "Dirty Read" has to be used or not.</param>
        /// <returns>The item created.</returns>
        public static EKBelegePositionenChargenItem Fetch(IEntityAdapter adapter, int belPosId, int platzID, string charge, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            // All four key fields are added as equality clauses, the batch string included.
            parameters.AddClauseParameter(BelPosIdFieldID, belPosId);
            parameters.AddClauseParameter(PlatzIDFieldID, platzID);
            parameters.AddClauseParameter(ChargeFieldID, charge);
            parameters.AddClauseParameter(MandantFieldID, mandant);

            return EKBelegePositionenChargenItem.Fetch(adapter, parameters);
        }
        
        /// <summary>
        /// Fetches an <see cref="EKBelegePositionenChargenItem"/> from the adapter, through parameters.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> to fetch from.</param>
        /// <param name="parameters">The query parameters.</param>
        /// <returns>The item fetched.</returns>
        public static EKBelegePositionenChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // What comes back when no record matches is decided by the adapter.
            return adapter.Fetch<EKBelegePositionenChargenItem>(parameters);
        }
        
        /// <summary>
        /// Deletes an <see cref="EKBelegePositionenChargenItem"/> from the adapter, through key parameters.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> to delete from.</param>
        /// <param name="belPosId">The BelPosId value.</param>
        /// <param name="platzID">The PlatzID value.</param>
        /// <param name="charge">The Charge value.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <returns><b>true</b> if the item has been deleted; <b>false</b> otherwise.</returns>
        public static bool Delete(IEntityAdapter adapter, int belPosId, int platzID, string charge, short mandant)
        {
            // A key-only item names the record to delete; other fields stay unset.
            EKBelegePositionenChargenItem entity = new EKBelegePositionenChargenItem(belPosId, platzID, charge, mandant);
            
            // Failure comes back in the result instead of an exception, so the method returns
            // false.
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
