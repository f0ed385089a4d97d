namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities;

    /// <summary>
    /// Entity item class for the VKBelegeSteuern table.
    /// </summary>
    [Serializable]
    public class VKBelegeSteuernItem : EntityItem
    {
        /// <summary>Identifies the BelID data field.</summary>
        public const String BelIDFieldID = "BelID";
        /// <summary>Identifies the Mandant data field.</summary>
        public const String MandantFieldID = "Mandant";
        /// <summary>Identifies the Steuercode data field.</summary>
        public const String SteuercodeFieldID = "Steuercode";
        /// <summary>Identifies the Steuerbasis data field.</summary>
        public const String SteuerbasisFieldID = "Steuerbasis";
        /// <summary>Identifies the Steuerbetrag data field.</summary>
        public const String SteuerbetragFieldID = "Steuerbetrag";
        /// <summary>Identifies the Timestamp data field.</summary>
        public const String TimestampFieldID = "Timestamp";

        #region Class Construction
        /// <overloads>Initializes a new instance of this class.</overloads>
        /// <summary>
        /// Initializes a new empty instance of the <see cref="VKBelegeSteuernItem" /> class.
        /// </summary>
        public VKBelegeSteuernItem()
            : base()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="VKBelegeSteuernItem" />
        /// class, using the provided parameters as primary key.
        /// </summary>
        /// <param name="belID">The belID to use as primary key.</param>
        /// <param name="mandant">The mandant to use as primary key.</param>
        /// <param name="steuercode">The steuercode to use as primary key.</param>
        public VKBelegeSteuernItem(Int32 belID, Int16 mandant, Int16 steuercode)
        {
            // The three key fields are written through the indexer, so each counts as set on the
            // item.
            BelID = belID;
            Mandant = mandant;
            Steuercode = steuercode;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="VKBelegeSteuernItem" />
        /// class, using the passed instance as source.
        /// </summary>
        /// <param name="source">The source <see cref="VKBelegeSteuernItem" />
        /// to copy from.</param>
        public VKBelegeSteuernItem(VKBelegeSteuernItem source)
        {
            // Copies field values from source through the base Clone, key included, so the copy
            // addresses the same row.
            Clone(source);
        }
        #endregion

        #region Class Properties
        /// <summary>
        /// Gets or sets the value for the BelID field.
        /// <para>Primary key field.</para>
        /// </summary>
        /// <value>
        /// <see cref="Int32" />: The value for the BelID field.
        /// <para>
        /// The default value is 0.
        /// </para>
        /// </value>
        public Int32 BelID
        {
            // An unset BelID reads as 0.
            get { return GetInt32(BelIDFieldID); }
            set { this[BelIDFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value for the Mandant field.
        /// <para>Primary key field.</para>
        /// </summary>
        /// <value>
        /// <see cref="Int16" />: The value for the Mandant field.
        /// <para>
        /// The default value is 0.
        /// </para>
        /// </value>
        public Int16 Mandant
        {
            // Mandant is part of the key and keeps each company's rows apart.
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value for the Steuercode field.
        /// <para>Primary key field.</para>
        /// </summary>
        /// <value>
        /// <see cref="Int16" />: The value for the Steuercode field.
        /// <para>
        /// The default value is 0.
        /// </para>
        /// </value>
        public Int16 Steuercode
        {
            // Steuercode completes the key, so one document holds at most one row per tax code and
            // company.
            get { return GetInt16(SteuercodeFieldID); }
            set { this[SteuercodeFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value for the Steuerbasis field.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the Steuerbasis field.
        /// <para>
        /// The default value is <c>null</c>.
        /// </para>
        /// </value>
        public Decimal? Steuerbasis
        {
            // Null means no base amount is stored; SteuerbasisValue reads the same field with 0
            // for null.
            get { return GetNullableDecimal(SteuerbasisFieldID); }
            set { this[SteuerbasisFieldID] = value; }
        }

        /// <summary>
        /// Gets the value for the Steuerbasis field.
        /// This property won't be considered for databinding.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the Steuerbasis field.
        /// <para>
        /// The default value is 0.
        /// </para>
        /// </value>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal SteuerbasisValue
        {
            // Yields 0 for null, so a missing base and a stored 0 look the same here.
            get { return GetDecimal(SteuerbasisFieldID); }
        }

        /// <summary>
        /// Gets or sets the value for the Steuerbetrag field.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the Steuerbetrag field.
        /// <para>
        /// The default value is <c>null</c>.
        /// </para>
        /// </value>
        public Decimal? Steuerbetrag
        {
            // Null means no tax amount is stored; SteuerbetragValue reads the same field with 0
            // for null.
            get { return GetNullableDecimal(SteuerbetragFieldID); }
            set { this[SteuerbetragFieldID] = value; }
        }

        /// <summary>
        /// Gets the value for the Steuerbetrag field.
        /// This property won't be considered for databinding.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the Steuerbetrag field.
        /// <para>
        /// The default value is 0.
        /// </para>
        /// </value>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal SteuerbetragValue
        {
            // Yields 0 for null, hiding whether an amount was ever stored.
            get { return GetDecimal(SteuerbetragFieldID); }
        }

        /// <summary>
        /// Gets or sets the value for the Timestamp field.
        /// This property won't be considered for databinding.
        /// </summary>
        /// <value>
        /// <see cref="Byte[]" />: The value for the Timestamp field.
        /// <para>
        /// The default value is <c>null</c>.
        /// </para>
        /// </value>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Byte[] Timestamp
        {
            // The byte array is kept with the row as stored and hidden from binding and property
            // grids.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <summary>
        /// Gets the entity type of this entity item.
        /// </summary>
        /// <value>
        /// <see cref="Type" />: The type of entity.
        /// </value>
        public override Type EntityType
        {
            // Returns this item type so the adapter knows which table and fields apply.
            get { return typeof(VKBelegeSteuernItem); }
        }
        #endregion

        #region Class Methods
        /// <summary>
        /// Creates a new <see cref="VKBelegeSteuernItem" /> with the
        /// specified parameters and using the specified adapter.
        /// </summary>
        /// <param name="adapter">The adapter to be used to create the new item.</param>
        /// <param name="belID">The belID to use as primary key.</param>
        /// <param name="mandant">The mandant to use as primary key.</param>
        /// <param name="steuercode">The steuercode to use as primary key.</param>
        /// <returns>The created VKBelegeSteuernItem instance.</returns>
        public static VKBelegeSteuernItem Create(IEntityAdapter adapter, Int32 belID, Int16 mandant, Int16 steuercode)
        {
            // Only the key is set; the row is not stored until saved through the adapter.
            VKBelegeSteuernItem entity = new VKBelegeSteuernItem(belID, mandant, steuercode);
            // The adapter is attached so the item can later be saved through it.
            entity.Adapter = adapter;
            return entity;
        }

        /// <summary>
        /// Fetches a new strongly-typed entity item, with
        /// the specified primary key parameters from the
        /// specified adapter.
        /// </summary>
        /// <param name="adapter">The adapter to use to fetch this entity from.</param>
        /// <param name="belID">The belID to use as primary key.</param>
        /// <param name="mandant">The mandant to use as primary key.</param>
        /// <param name="steuercode">The steuercode to use as primary key.</param>
        /// <returns>A new entity item of this class, or <c>null</c>.</returns>
        public static VKBelegeSteuernItem Fetch(IEntityAdapter adapter, Int32 belID, Int16 mandant, Int16 steuercode)
        {
            // Defaults to a ReadCommitted read; pass true through the five-argument overload for
            // UncommittedSnapshot.
            return Fetch(adapter, belID, mandant, steuercode, false);
        }

        /// <summary>
        /// Fetches a new strongly-typed entity item, with
        /// the specified primary key parameters from the
        /// specified adapter.
        /// Optionally UncommittedSnapshot isolation level can be used (default is ReadCommitted).
        /// </summary>
        /// <param name="adapter">The adapter to use to fetch this entity from.</param>
        /// <param name="belID">The belID to use as primary key.</param>
        /// <param name="mandant">The mandant to use as primary key.</param>
        /// <param name="steuercode">The steuercode to use as primary key.</param>
        /// <param name="uncommittedSnapshot">If <c>true</c>, UncommittedSnapshot will be used.</param>
        /// <returns>A new entity item of the type VKBelegeSteuernItem, or <c>null</c>.</returns>
        public static VKBelegeSteuernItem Fetch(IEntityAdapter adapter, Int32 belID, Int16 mandant, Int16 steuercode, Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The argument order here is BelID, Mandant, Steuercode, unlike the discount item;
            // callers must keep the two Int16 values in this order.
            parameters.AddClauseParameter(BelIDFieldID, belID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(SteuercodeFieldID, steuercode);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a new strongly-typed entity item which match
        /// the given parameters, using the specified adapter.
        /// </summary>
        /// <param name="adapter">The adapter to use to fetch.</param>
        /// <param name="parameters">The parameters which should be used to fetch the entity.</param>
        /// <returns>A new item of type VKBelegeSteuernItem, or <c>null</c>.</returns>
        public static VKBelegeSteuernItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Returns null when no row matches the given parameters.
            return (VKBelegeSteuernItem)
                adapter.Fetch<VKBelegeSteuernItem>(parameters);
        }

        /// <summary>
        /// Deletes an entity item by its primary key from the underlying
        /// persistent database using the specified adapter.
        /// </summary>
        /// <param name="adapter">Which adapter to use for fetching.</param>
        /// <param name="belID">The belID to use as primary key.</param>
        /// <param name="mandant">The mandant to use as primary key.</param>
        /// <param name="steuercode">The steuercode to use as primary key.</param>
        /// <returns>
        ///   <c>true</c> if the delete call succeeded - otherwise <c>false</c>.
        /// </returns>
        public static Boolean Delete(IEntityAdapter adapter, Int32 belID, Int16 mandant, Int16 steuercode)
        {
            // A key-only item addresses the row; no fetch happens before the delete.
            VKBelegeSteuernItem entity = new VKBelegeSteuernItem(belID, mandant, steuercode);
            // A failed delete is reported as false, not thrown.
            return (adapter.TryDelete(entity).IsSucceeded);
        }

        /// <summary>
        /// Handler method for all child entity changes.
        /// </summary>
        /// <remarks>
        /// Do not set <see cref="IEntityItem.PersistenceStatus" />!
        /// This is done automatically!
        /// </remarks>
        /// <param name="childEntity">Child entity which has been changed in any way.</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
    }
}
