namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    
    /// <summary>
    /// A class which represents a stored setting of the balance report.
    /// </summary>
    [Serializable()]
    public class BilanzEinstellungenItem : EntityItem
    {
        /// <summary>
        /// These IDs must match the stored field names, because all property access, queries and
        /// finds go through them.
        /// </summary>
        public const string sAuswertungsIDFieldID = "sAuswertungsID";
        public const string bSettingOldFieldID = "bSettingOld";
        public const string MandantFieldID = "Mandant";
        public const string sEinstellungsGUIDFieldID = "sEinstellungsGUID";
        public const string EinstellungsBenennungFieldID = "EinstellungsBenennung";
        public const string bDefaultFieldID = "bDefault";
        public const string TimestampFieldID = "Timestamp";

        #region BilanzEinstellungenItem Constructors

        /// <summary>
        /// Constructor for an empty data item.
        /// </summary>
        public BilanzEinstellungenItem()
        {
        }
        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="sAuswertungsID">An entity key value</param>
        /// <param name="mandant">An entity key value</param>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        public BilanzEinstellungenItem(string sAuswertungsID, short mandant, string sEinstellungsGUID)
        {
            // Sets the three parts of the composite key: evaluation ID, company and setting GUID.
            // All other fields stay unset.
            SAuswertungsID = sAuswertungsID;
            Mandant = mandant;
            SEinstellungsGUID = sEinstellungsGUID;
        }

        /// <summary>
        /// Initialization constructor (deep-copy).
        /// </summary>
        /// <param name="source">An instance of BilanzEinstellungenItem from which to copy the data</param>
        public BilanzEinstellungenItem(BilanzEinstellungenItem source)
        {
            // Copies the full state of the source item through the base class.
            base.Clone(source);
        }
        #endregion

        #region Unbound Properties

        /// <summary>
        /// First part of the three-part key.
        /// </summary>
        public string SAuswertungsID
        {
            get { return GetString(sAuswertungsIDFieldID); }
            set { this[sAuswertungsIDFieldID] = value; }
        }

        /// <summary>
        /// Stored as a nullable short, not a bool; null means no value is stored.
        /// </summary>
        public short? BSettingOld
        {
            get { return GetNullableInt16(bSettingOldFieldID); }
            set { this[bSettingOldFieldID] = value; }
        }

        // To support databinding to a non-nullable version of this field, we define a second property
        // named BSettingOldValue. This property should be marked as Hidden so that they are not
        // displayed if you are binding all fields from the table to a visual control examples of which
        // are the grid plus any grid layout controls.
        [HiddenForDataBinding]
        [Browsable(false)]
        public short BSettingOldValue
        {
            get { return GetInt16(bSettingOldFieldID); }
        }

        /// <summary>
        /// Company number and part of the key. The list Fetch below filters on this field alone.
        /// </summary>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Shares the field name with BilanzEinstellungenDetsSpItem.SEinstellungsGUID, which is how
        /// the column rows belong to a setting.
        /// </summary>
        public string SEinstellungsGUID
        {
            get { return GetString(sEinstellungsGUIDFieldID); }
            set { this[sEinstellungsGUIDFieldID] = value; }
        }

        /// <summary>
        /// Uses GetNullableString, while the hidden Value property below uses GetString on the same
        /// field.
        /// </summary>
        public string EinstellungsBenennung
        {
            get { return GetNullableString(EinstellungsBenennungFieldID); }
            set { this[EinstellungsBenennungFieldID] = value; }
        }

        // To support databinding to a non-nullable version of this field, we define a second property
        // named EinstellungsBenennungValue. This property should be marked as Hidden so that they are not
        // displayed if you are binding all fields from the table to a visual control examples of which
        // are the grid plus any grid layout controls.
        [HiddenForDataBinding]
        [Browsable(false)]
        public string EinstellungsBenennungValue
        {
            get { return GetString(EinstellungsBenennungFieldID); }
        }

        /// <summary>
        /// Nullable short marker; null and 0 are separate stored states.
        /// </summary>
        public short? BDefault
        {
            get { return GetNullableInt16(bDefaultFieldID); }
            set { this[bDefaultFieldID] = value; }
        }

        // To support databinding to a non-nullable version of this field, we define a second property
        // named BDefaultValue. This property should be marked as Hidden so that they are not
        // displayed if you are binding all fields from the table to a visual control examples of which
        // are the grid plus any grid layout controls.
        [HiddenForDataBinding]
        [Browsable(false)]
        public short BDefaultValue
        {
            get { return GetInt16(bDefaultFieldID); }
        }

        /// <summary>
        /// Raw byte field kept out of data binding and the designer.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        #endregion

        #region BilanzEinstellungenItem Properties

        /// <value>
        /// <para>Returns the data type of this entity.</para>
        /// </value>
        public override Type EntityType
        {
            // Must match the type that BilanzEinstellungenSet.EntityType reports.
            get { return typeof(BilanzEinstellungenItem); }
        }
        #endregion

        #region Create method

        /// <summary>
        /// Creates a new instance of BilanzEinstellungenItem bound to the given adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="sAuswertungsID">An entity key value</param>
        /// <param name="mandant">An entity key value</param>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        /// <returns>A new instance of the BilanzEinstellungenItem class.</returns>
        public static BilanzEinstellungenItem Create(
            IEntityAdapter adapter
            , string sAuswertungsID
            , short mandant
            , string sEinstellungsGUID
            )
        {
            // Builds an item bound to the adapter with only its key set. Nothing is saved here.
            var item = new BilanzEinstellungenItem(sAuswertungsID, mandant, sEinstellungsGUID);
            item.Adapter = adapter;
            return item;
        }
        #endregion

        #region Fetch methods

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenItem object with its properties populated from the
        /// database. This function queries for the row with the primary key(s) specified as
        /// its parameters.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="sAuswertungsID">An entity key value</param>
        /// <param name="mandant">An entity key value</param>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        /// <returns>Returns a new BilanzEinstellungenItem</returns>
        public static BilanzEinstellungenItem Fetch(IEntityAdapter adapter
            , string sAuswertungsID
            , short mandant
            , string sEinstellungsGUID
            )
        {
            // Delegates with uncommittedSnapshot set to false.
            return Fetch(adapter, sAuswertungsID, mandant, sEinstellungsGUID, false);
        }

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenItem object with its properties populated from the
        /// database. This function queries for the row with the primary key(s) specified as
        /// its parameters.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="sAuswertungsID">An entity key value</param>
        /// <param name="mandant">An entity key value</param>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        /// <param name="uncommittedSnapshot">Indicates if the fetch occurs with or without locks</param>
        /// <returns>Returns a new BilanzEinstellungenItem</returns>
        public static BilanzEinstellungenItem Fetch(IEntityAdapter adapter
            , string sAuswertungsID
            , short mandant
            , string sEinstellungsGUID
            , bool uncommittedSnapshot)
        {
            // All three key fields go into the clause, so at most one setting can match.
            QueryParameterList param = new QueryParameterList();
            param.UncommittedSnapshot = uncommittedSnapshot;
            param.AddClauseParameter(sAuswertungsIDFieldID, sAuswertungsID);
            param.AddClauseParameter(MandantFieldID, mandant);
            param.AddClauseParameter(sEinstellungsGUIDFieldID, sEinstellungsGUID);

            return BilanzEinstellungenItem.Fetch(adapter, param);
        }

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenItem object with its properties populated from the
        /// database. This function uses the QueryParameterList object to find a matching row.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="parameters">An instance of a QueryParameterList object which contains the select criteria</param>
        /// <returns>Returns a new BilanzEinstellungenItem object</returns>
        public static BilanzEinstellungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter's Fetch decides what is returned when no row matches.
            return adapter.Fetch<BilanzEinstellungenItem>(parameters);
        }
        #endregion

        #region Queries

        #region Delete Queries

        /// <summary>
        /// Deletes BilanzEinstellungenItem from database
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="sAuswertungsID">An entity key value</param>
        /// <param name="mandant">An entity key value</param>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        /// <returns>bool to determine whether the BilanzEinstellungenItem record was deleted or not</returns>
        public static bool Delete(IEntityAdapter adapter
            , string sAuswertungsID
            , short mandant
            , string sEinstellungsGUID
            )
        {
            // A key-only item is enough to identify the row to delete.
            var item = new BilanzEinstellungenItem(sAuswertungsID, mandant, sEinstellungsGUID);

            // Only success or failure is passed back to the caller.
            return adapter.TryDelete(item).IsSucceeded;
        }
        
        #endregion

        #endregion

        /// <summary>
        /// Left empty, so changes to child entities do not alter this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }


    #region BilanzEinstellungenSet Entity Class Item States

    /// <summary>
    /// A collection that stores BilanzEinstellungenItem objects.
    /// </summary>
    [Serializable()]
    public class BilanzEinstellungenSet : EntitySet<BilanzEinstellungenItem>
    {
        #region BilanzEinstellungenSet Constructors

        /// <summary>
        /// Constructor
        /// </summary>
        public BilanzEinstellungenSet()
        {
        }
        #endregion

        #region BilanzEinstellungenSet Properties

        /// <value>
        /// <para>Returns the data type of this entity.</para>
        /// </value>
        public override Type EntityType
        {
            get { return typeof(BilanzEinstellungenItem); }
        }
        #endregion

        #region Fetch methods

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenSet object with its properties populated
        /// from the database. This function synchronously queries and returns all rows
        /// matching the current query parameters. If no parameters exist in the QueryParameterList with which
        /// to select rows, then all rows will be selected and returned. This is a large
        /// query and should only be used if you have also set a BoundaryClause to restrict
        /// the number of rows returned by the query.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="mandant">An entity total key value. Use this parameter to indicate the value of the last column to include in the query.</param>
        /// <returns>Returns a new BilanzEinstellungenSet object</returns>
        /// <seealso cref="EntitySet{BilanzEinstellungenItem}"/>
        public static BilanzEinstellungenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Delegates with uncommittedSnapshot set to false.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenSet object with its properties populated
        /// from the database. This function synchronously queries and returns all rows
        /// matching the current query parameters. If no parameters exist in the QueryParameterList with which
        /// to select rows, then all rows will be selected and returned. This is a large
        /// query and should only be used if you have also set a BoundaryClause to restrict
        /// the number of rows returned by the query.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="mandant">An entity total key value. Use this parameter to indicate the value of the last column to include in the query.</param>
        /// <param name="uncommittedSnapshot">Indicates if the fetch occurs with or without locks</param>
        ///<returns>Returns a new BilanzEinstellungenSet object</returns>
        /// <seealso cref="EntitySet{BilanzEinstellungenItem}"/>
        public static BilanzEinstellungenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            // Filters by company only, so every setting of every evaluation ID for that company is
            // returned.
            QueryParameterList param = new QueryParameterList();
            param.UncommittedSnapshot = uncommittedSnapshot;
            param.AddClauseParameter(BilanzEinstellungenItem.MandantFieldID, mandant);

            return Fetch(adapter, param);
        }

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenSet object with its properties populated from the
        /// database. This function synchronously queries and returns all rows matching the
        /// specifications given by the QueryParameterList parameters. This is a large query
        /// and should only be used if you have also set a BoundaryClause to restrict
        /// the number of rows returned by the query.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="parameters">An instance of a QueryParameterList object which contains the select criteria</param>
        /// <returns>
        /// <para>Returns a new BilanzEinstellungenSet object</para>
        /// </returns>
        /// <seealso cref="BilanzEinstellungenSet"/>
        public static BilanzEinstellungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BilanzEinstellungenSet>(parameters);
        }
        /// <summary>
        /// Finds the BilanzEinstellungenItem object in the collection with the given primary
        /// keys.
        /// </summary>
        /// <param name="sAuswertungsID">An entity key value</param>
        /// <param name="mandant">An entity key value</param>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        /// <returns>
        /// <para>Returns the BilanzEinstellungenItem object if found.</para>
        /// </returns>
        public BilanzEinstellungenItem FindItem(string sAuswertungsID, short mandant, string sEinstellungsGUID)
        {
            // Searches in memory over the loaded items. All three key parts must match.
            PredicatePropertyCollection param = new PredicatePropertyCollection();
            param.AddEquals(BilanzEinstellungenItem.sAuswertungsIDFieldID, sAuswertungsID);
            param.AddEquals(BilanzEinstellungenItem.MandantFieldID, mandant);
            param.AddEquals(BilanzEinstellungenItem.sEinstellungsGUIDFieldID, sEinstellungsGUID);

            // Returns the first match found in this set.
            return this.FindFirst(param);
        }
        #endregion
    }
    #endregion
}
