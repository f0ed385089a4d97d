namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities;

    /// <summary>
    /// Entity item class for the VKBelegeStaffelrabatte table.
    /// </summary>
    [Serializable]
    public class VKBelegeStaffelrabatteItem : EntityItem
    {
        /// <summary>Identifies the BelID data field.</summary>
        public const String BelIDFieldID = "BelID";
        /// <summary>Identifies the RabattID data field.</summary>
        public const String RabattIDFieldID = "RabattID";
        /// <summary>Identifies the Mandant data field.</summary>
        public const String MandantFieldID = "Mandant";
        /// <summary>Identifies the Rabattwert data field.</summary>
        public const String RabattwertFieldID = "Rabattwert";
        /// <summary>Identifies the RabattProzent data field.</summary>
        public const String RabattProzentFieldID = "RabattProzent";
        /// <summary>Identifies the AbWert data field.</summary>
        public const String AbWertFieldID = "AbWert";
        /// <summary>Identifies the Sortierung data field.</summary>
        public const String SortierungFieldID = "Sortierung";
        /// <summary>Identifies the Rabattbasis data field.</summary>
        public const String RabattbasisFieldID = "Rabattbasis";
        /// <summary>Identifies the Timestamp data field.</summary>
        public const String TimestampFieldID = "Timestamp";

        #region Class Construction
        /// <overloads>Initializes a new instance of this class.</overloads>
        /// <summary>
        /// Initializes a new empty instance of the <see cref="VKBelegeStaffelrabatteItem" /> class.
        /// </summary>
        public VKBelegeStaffelrabatteItem()
            : base()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="VKBelegeStaffelrabatteItem" />
        /// class, using the provided parameters as primary key.
        /// </summary>
        /// <param name="belID">The belID to use as primary key.</param>
        /// <param name="rabattID">The rabattID to use as primary key.</param>
        /// <param name="mandant">The mandant to use as primary key.</param>
        public VKBelegeStaffelrabatteItem(Int32 belID, Int32 rabattID, Int16 mandant)
        {
            // The three key fields are written through the indexer, so each is stored as a field
            // value and counts as set on the item.
            BelID = belID;
            RabattID = rabattID;
            Mandant = mandant;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="VKBelegeStaffelrabatteItem" />
        /// class, using the passed instance as source.
        /// </summary>
        /// <param name="source">The source <see cref="VKBelegeStaffelrabatteItem" />
        /// to copy from.</param>
        public VKBelegeStaffelrabatteItem(VKBelegeStaffelrabatteItem source)
        {
            // Copies field values from source through the base Clone; the key is taken over as
            // well, so the copy addresses the same row.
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
            // An unset BelID reads as 0 rather than failing.
            get { return GetInt32(BelIDFieldID); }
            set { this[BelIDFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value for the RabattID field.
        /// <para>Primary key field.</para>
        /// </summary>
        /// <value>
        /// <see cref="Int32" />: The value for the RabattID field.
        /// <para>
        /// The default value is 0.
        /// </para>
        /// </value>
        public Int32 RabattID
        {
            // An unset RabattID reads as 0 rather than failing.
            get { return GetInt32(RabattIDFieldID); }
            set { this[RabattIDFieldID] = value; }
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
            // Mandant is part of the key in every table here, keeping each company's rows apart.
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the value for the Rabattwert field.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the Rabattwert field.
        /// <para>
        /// The default value is <c>null</c>.
        /// </para>
        /// </value>
        public Decimal? Rabattwert
        {
            // Null means no value is stored; use RabattwertValue when 0 is wanted instead.
            get { return GetNullableDecimal(RabattwertFieldID); }
            set { this[RabattwertFieldID] = value; }
        }

        /// <summary>
        /// Gets the value for the Rabattwert field.
        /// This property won't be considered for databinding.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the Rabattwert field.
        /// <para>
        /// The default value is 0.
        /// </para>
        /// </value>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal RabattwertValue
        {
            // Reads the same field as Rabattwert but yields 0 for null, so a missing value and a
            // stored 0 cannot be told apart here.
            get { return GetDecimal(RabattwertFieldID); }
        }

        /// <summary>
        /// Gets or sets the value for the RabattProzent field.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the RabattProzent field.
        /// <para>
        /// The default value is <c>null</c>.
        /// </para>
        /// </value>
        public Decimal? RabattProzent
        {
            // Null means no percentage is stored; RabattProzentValue reads the same field with 0
            // for null.
            get { return GetNullableDecimal(RabattProzentFieldID); }
            set { this[RabattProzentFieldID] = value; }
        }

        /// <summary>
        /// Gets the value for the RabattProzent field.
        /// This property won't be considered for databinding.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the RabattProzent field.
        /// <para>
        /// The default value is 0.
        /// </para>
        /// </value>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal RabattProzentValue
        {
            // Yields 0 when the field is null, hiding whether a percentage was ever set.
            get { return GetDecimal(RabattProzentFieldID); }
        }

        /// <summary>
        /// Gets or sets the value for the AbWert field.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the AbWert field.
        /// <para>
        /// The default value is <c>null</c>.
        /// </para>
        /// </value>
        public Decimal? AbWert
        {
            // Null means no threshold is stored; AbWertValue reads the same field with 0 for null.
            get { return GetNullableDecimal(AbWertFieldID); }
            set { this[AbWertFieldID] = value; }
        }

        /// <summary>
        /// Gets the value for the AbWert field.
        /// This property won't be considered for databinding.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the AbWert field.
        /// <para>
        /// The default value is 0.
        /// </para>
        /// </value>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal AbWertValue
        {
            // Yields 0 when AbWert is null, so a missing threshold reads like a threshold of 0.
            get { return GetDecimal(AbWertFieldID); }
        }

        /// <summary>
        /// Gets or sets the value for the Sortierung field.
        /// </summary>
        /// <value>
        /// <see cref="Int16" />: The value for the Sortierung field.
        /// <para>
        /// The default value is <c>null</c>.
        /// </para>
        /// </value>
        public Int16? Sortierung
        {
            // Null when no sort position is stored; SortierungValue reads it as 0.
            get { return GetNullableInt16(SortierungFieldID); }
            set { this[SortierungFieldID] = value; }
        }

        /// <summary>
        /// Gets the value for the Sortierung field.
        /// This property won't be considered for databinding.
        /// </summary>
        /// <value>
        /// <see cref="Int16" />: The value for the Sortierung field.
        /// <para>
        /// The default value is 0.
        /// </para>
        /// </value>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Int16 SortierungValue
        {
            // Yields 0 for null, so unsorted rows read as position 0 alongside any row stored with
            // 0.
            get { return GetInt16(SortierungFieldID); }
        }

        /// <summary>
        /// Gets or sets the value for the Rabattbasis field.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the Rabattbasis field.
        /// <para>
        /// The default value is <c>null</c>.
        /// </para>
        /// </value>
        public Decimal? Rabattbasis
        {
            // Null means no base amount is stored; RabattbasisValue reads the same field with 0
            // for null.
            get { return GetNullableDecimal(RabattbasisFieldID); }
            set { this[RabattbasisFieldID] = value; }
        }

        /// <summary>
        /// Gets the value for the Rabattbasis field.
        /// This property won't be considered for databinding.
        /// </summary>
        /// <value>
        /// <see cref="Decimal" />: The value for the Rabattbasis field.
        /// <para>
        /// The default value is 0.
        /// </para>
        /// </value>
        [HiddenForDataBinding]
        [Browsable(false)]
        public Decimal RabattbasisValue
        {
            // Yields 0 when the field is null.
            get { return GetDecimal(RabattbasisFieldID); }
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
            get { return typeof(VKBelegeStaffelrabatteItem); }
        }
        #endregion

        #region Class Methods
        /// <summary>
        /// Creates a new <see cref="VKBelegeStaffelrabatteItem" /> with the
        /// specified parameters and using the specified adapter.
        /// </summary>
        /// <param name="adapter">The adapter to be used to create the new item.</param>
        /// <param name="belID">The belID to use as primary key.</param>
        /// <param name="rabattID">The rabattID to use as primary key.</param>
        /// <param name="mandant">The mandant to use as primary key.</param>
        /// <returns>The created VKBelegeStaffelrabatteItem instance.</returns>
        public static VKBelegeStaffelrabatteItem Create(IEntityAdapter adapter, Int32 belID, Int32 rabattID, Int16 mandant)
        {
            // Only the key is set; the item is not stored until it is saved through the adapter.
            VKBelegeStaffelrabatteItem entity = new VKBelegeStaffelrabatteItem(belID, rabattID, mandant);
            // The adapter is attached so the new item can later be saved or loaded through it.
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
        /// <param name="rabattID">The rabattID to use as primary key.</param>
        /// <param name="mandant">The mandant to use as primary key.</param>
        /// <returns>A new entity item of this class, or <c>null</c>.</returns>
        public static VKBelegeStaffelrabatteItem Fetch(IEntityAdapter adapter, Int32 belID, Int32 rabattID, Int16 mandant)
        {
            // Defaults to a ReadCommitted read; pass true through the five-argument overload for
            // UncommittedSnapshot.
            return Fetch(adapter, belID, rabattID, mandant, false);
        }

        /// <summary>
        /// Fetches a new strongly-typed entity item, with
        /// the specified primary key parameters from the
        /// specified adapter.
        /// Optionally UncommittedSnapshot isolation level can be used (default is ReadCommitted).
        /// </summary>
        /// <param name="adapter">The adapter to use to fetch this entity from.</param>
        /// <param name="belID">The belID to use as primary key.</param>
        /// <param name="rabattID">The rabattID to use as primary key.</param>
        /// <param name="mandant">The mandant to use as primary key.</param>
        /// <param name="uncommittedSnapshot">If <c>true</c>, UncommittedSnapshot will be used.</param>
        /// <returns>A new entity item of the type VKBelegeStaffelrabatteItem, or <c>null</c>.</returns>
        public static VKBelegeStaffelrabatteItem Fetch(IEntityAdapter adapter, Int32 belID, Int32 rabattID, Int16 mandant, Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Each key part is added by its field constant so the clause names stay in step with
            // the properties.
            parameters.AddClauseParameter(BelIDFieldID, belID);
            parameters.AddClauseParameter(RabattIDFieldID, rabattID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            // With all three key parts set the query should match at most one row.
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a new strongly-typed entity item which match
        /// the given parameters, using the specified adapter.
        /// </summary>
        /// <param name="adapter">The adapter to use to fetch.</param>
        /// <param name="parameters">The parameters which should be used to fetch the entity.</param>
        /// <returns>A new item of type VKBelegeStaffelrabatteItem, or <c>null</c>.</returns>
        public static VKBelegeStaffelrabatteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Returns null when no row matches the given parameters.
            return (VKBelegeStaffelrabatteItem)
                adapter.Fetch<VKBelegeStaffelrabatteItem>(parameters);
        }

        /// <summary>
        /// Deletes an entity item by its primary key from the underlying
        /// persistent database using the specified adapter.
        /// </summary>
        /// <param name="adapter">Which adapter to use for fetching.</param>
        /// <param name="belID">The belID to use as primary key.</param>
        /// <param name="rabattID">The rabattID to use as primary key.</param>
        /// <param name="mandant">The mandant to use as primary key.</param>
        /// <returns>
        ///   <c>true</c> if the delete call succeeded - otherwise <c>false</c>.
        /// </returns>
        public static Boolean Delete(IEntityAdapter adapter, Int32 belID, Int32 rabattID, Int16 mandant)
        {
            // A bare item holding only the key is enough to address the row; no fetch happens
            // first.
            VKBelegeStaffelrabatteItem entity = new VKBelegeStaffelrabatteItem(belID, rabattID, mandant);
            // A failed delete is reported as false, not thrown; the failure detail from TryDelete
            // is dropped.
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
