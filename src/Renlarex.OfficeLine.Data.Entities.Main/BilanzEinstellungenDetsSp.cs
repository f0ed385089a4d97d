namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    
    /// <summary>
    /// A class which represents the column details of a balance report setting.
    /// </summary>
    [Serializable()]
    public class BilanzEinstellungenDetsSpItem : EntityItem
    {
        /// <summary>
        /// The field IDs below are the keys every getter, setter, query and find uses to reach a
        /// value; renaming one breaks lookups by that name, so each string has to stay equal to the
        /// stored field name.
        /// </summary>
        public const string sEinstellungsGUIDFieldID = "sEinstellungsGUID";
        public const string SpalteFieldID = "Spalte";
        public const string cboPeriodeVonSpalteFieldID = "cboPeriodeVonSpalte";
        public const string cboPeriodeBisSpalteFieldID = "cboPeriodeBisSpalte";
        public const string cboDatenartSpalteFieldID = "cboDatenartSpalte";
        public const string cboWaehrungSpalteFieldID = "cboWaehrungSpalte";
        public const string cboAnteilsbezugSpalteFieldID = "cboAnteilsbezugSpalte";
        public const string txtUeberschriftTextSpalteFieldID = "txtUeberschriftTextSpalte";
        public const string cboUeberschriftPeriodeSpalteFieldID = "cboUeberschriftPeriodeSpalte";
        public const string AnteilsBezugOKFieldID = "AnteilsBezugOK";
        public const string TimestampFieldID = "Timestamp";

        #region BilanzEinstellungenDetsSpItem Constructors

        /// <summary>
        /// Constructor for an empty data item.
        /// </summary>
        public BilanzEinstellungenDetsSpItem()
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        /// <param name="spalte">An entity key value</param>
        public BilanzEinstellungenDetsSpItem(string sEinstellungsGUID, short spalte)
        {
            // Only the two key fields are set here; every other field stays unset until it is
            // assigned or filled by a fetch.
            SEinstellungsGUID = sEinstellungsGUID;
            Spalte = spalte;
        }

        /// <summary>
        /// Initialization constructor (deep-copy).
        /// </summary>
        /// <param name="source">An instance of BilanzEinstellungenDetsSpItem from which to copy the data</param>
        public BilanzEinstellungenDetsSpItem(BilanzEinstellungenDetsSpItem source)
        {
            // Copies the whole state of the source through the base class, so the copy carries the
            // same key values as the source item.
            base.Clone(source);
        }
        #endregion

        #region Unbound Properties

        /// <summary>
        /// First half of the composite key; together with Spalte it picks one column row of a
        /// setting.
        /// </summary>
        public string SEinstellungsGUID
        {
            get { return GetString(sEinstellungsGUIDFieldID); }
            set { this[sEinstellungsGUIDFieldID] = value; }
        }

        /// <summary>
        /// Second half of the key. The value is a short, so a column number outside the short range
        /// cannot be stored.
        /// </summary>
        public short Spalte
        {
            get { return GetInt16(SpalteFieldID); }
            set { this[SpalteFieldID] = value; }
        }

        /// <summary>
        /// Nullable, so an unset period start reads as null rather than as a number.
        /// </summary>
        public int? CboPeriodeVonSpalte
        {
            get { return GetNullableInt32(cboPeriodeVonSpalteFieldID); }
            set { this[cboPeriodeVonSpalteFieldID] = value; }
        }

        // To support databinding to a non-nullable version of this field, we define a second property
        // named CboPeriodeVonSpalteValue. This property should be marked as Hidden so that they are not
        // displayed if you are binding all fields from the table to a visual control examples of which
        // are the grid plus any grid layout controls.
        [HiddenForDataBinding]
        [Browsable(false)]
        public int CboPeriodeVonSpalteValue
        {
            // Reads the same field as the nullable property above. How a null value comes back
            // here is decided by GetInt32 in the base class.
            get { return GetInt32(cboPeriodeVonSpalteFieldID); }
        }

        /// <summary>
        /// Nullable period end; pairs with CboPeriodeVonSpalte to give the column's period range.
        /// </summary>
        public int? CboPeriodeBisSpalte
        {
            get { return GetNullableInt32(cboPeriodeBisSpalteFieldID); }
            set { this[cboPeriodeBisSpalteFieldID] = value; }
        }

        // To support databinding to a non-nullable version of this field, we define a second property
        // named CboPeriodeBisSpalteValue. This property should be marked as Hidden so that they are not
        // displayed if you are binding all fields from the table to a visual control examples of which
        // are the grid plus any grid layout controls.
        [HiddenForDataBinding]
        [Browsable(false)]
        public int CboPeriodeBisSpalteValue
        {
            get { return GetInt32(cboPeriodeBisSpalteFieldID); }
        }

        /// <summary>
        /// The combo-backed fields from here on are nullable shorts; null means no choice is
        /// stored.
        /// </summary>
        public short? CboDatenartSpalte
        {
            get { return GetNullableInt16(cboDatenartSpalteFieldID); }
            set { this[cboDatenartSpalteFieldID] = value; }
        }

        // To support databinding to a non-nullable version of this field, we define a second property
        // named CboDatenartSpalteValue. This property should be marked as Hidden so that they are not
        // displayed if you are binding all fields from the table to a visual control examples of which
        // are the grid plus any grid layout controls.
        [HiddenForDataBinding]
        [Browsable(false)]
        public short CboDatenartSpalteValue
        {
            get { return GetInt16(cboDatenartSpalteFieldID); }
        }

        public short? CboWaehrungSpalte
        {
            get { return GetNullableInt16(cboWaehrungSpalteFieldID); }
            set { this[cboWaehrungSpalteFieldID] = value; }
        }

        // To support databinding to a non-nullable version of this field, we define a second property
        // named CboWaehrungSpalteValue. This property should be marked as Hidden so that they are not
        // displayed if you are binding all fields from the table to a visual control examples of which
        // are the grid plus any grid layout controls.
        [HiddenForDataBinding]
        [Browsable(false)]
        public short CboWaehrungSpalteValue
        {
            get { return GetInt16(cboWaehrungSpalteFieldID); }
        }

        public short? CboAnteilsbezugSpalte
        {
            get { return GetNullableInt16(cboAnteilsbezugSpalteFieldID); }
            set { this[cboAnteilsbezugSpalteFieldID] = value; }
        }

        // To support databinding to a non-nullable version of this field, we define a second property
        // named CboAnteilsbezugSpalteValue. This property should be marked as Hidden so that they are not
        // displayed if you are binding all fields from the table to a visual control examples of which
        // are the grid plus any grid layout controls.
        [HiddenForDataBinding]
        [Browsable(false)]
        public short CboAnteilsbezugSpalteValue
        {
            get { return GetInt16(cboAnteilsbezugSpalteFieldID); }
        }

        /// <summary>
        /// Uses GetNullableString, while the hidden Value property below uses GetString on the same
        /// field, so the two can differ for an unset heading.
        /// </summary>
        public string TxtUeberschriftTextSpalte
        {
            get { return GetNullableString(txtUeberschriftTextSpalteFieldID); }
            set { this[txtUeberschriftTextSpalteFieldID] = value; }
        }

        // To support databinding to a non-nullable version of this field, we define a second property
        // named TxtUeberschriftTextSpalteValue. This property should be marked as Hidden so that they are not
        // displayed if you are binding all fields from the table to a visual control examples of which
        // are the grid plus any grid layout controls.
        [HiddenForDataBinding]
        [Browsable(false)]
        public string TxtUeberschriftTextSpalteValue
        {
            get { return GetString(txtUeberschriftTextSpalteFieldID); }
        }

        public short? CboUeberschriftPeriodeSpalte
        {
            get { return GetNullableInt16(cboUeberschriftPeriodeSpalteFieldID); }
            set { this[cboUeberschriftPeriodeSpalteFieldID] = value; }
        }

        // To support databinding to a non-nullable version of this field, we define a second property
        // named CboUeberschriftPeriodeSpalteValue. This property should be marked as Hidden so that they are not
        // displayed if you are binding all fields from the table to a visual control examples of which
        // are the grid plus any grid layout controls.
        [HiddenForDataBinding]
        [Browsable(false)]
        public short CboUeberschriftPeriodeSpalteValue
        {
            get { return GetInt16(cboUeberschriftPeriodeSpalteFieldID); }
        }

        /// <summary>
        /// Read and written as a nullable short like the other options, not as a bool.
        /// </summary>
        public short? AnteilsBezugOK
        {
            get { return GetNullableInt16(AnteilsBezugOKFieldID); }
            set { this[AnteilsBezugOKFieldID] = value; }
        }

        // To support databinding to a non-nullable version of this field, we define a second property
        // named AnteilsBezugOKValue. This property should be marked as Hidden so that they are not
        // displayed if you are binding all fields from the table to a visual control examples of which
        // are the grid plus any grid layout controls.
        [HiddenForDataBinding]
        [Browsable(false)]
        public short AnteilsBezugOKValue
        {
            get { return GetInt16(AnteilsBezugOKFieldID); }
        }

        /// <summary>
        /// Stored as raw bytes and hidden from binding and the designer, so a grid bound to all
        /// fields does not show it.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        #endregion

        #region BilanzEinstellungenDetsSpItem Properties

        /// <value>
        /// <para>Returns the data type of this entity.</para>
        /// </value>
        public override Type EntityType
        {
            // Reports the item type itself; this class and BilanzEinstellungenDetsSpSet must both
            // return this type.
            get { return typeof(BilanzEinstellungenDetsSpItem); }
        }
        #endregion

        #region Create method

        /// <summary>
        /// Creates a new instance of BilanzEinstellungenDetsSpItem bound to the given adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        /// <param name="spalte">An entity key value</param>
        /// <returns>A new instance of the BilanzEinstellungenDetsSpItem class.</returns>
        public static BilanzEinstellungenDetsSpItem Create(
            IEntityAdapter adapter
            , string sEinstellungsGUID
            , short spalte
            )
        {
            // Only the two key values are set here, and the item is then bound to the adapter.
            // Nothing is written to the database in this method.
            var item = new BilanzEinstellungenDetsSpItem(sEinstellungsGUID, spalte);
            item.Adapter = adapter;
            return item;
        }
        #endregion

        #region Fetch methods

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenDetsSpItem object with its properties populated from the
        /// database. This function queries for the row with the primary key(s) specified as
        /// its parameters.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        /// <param name="spalte">An entity key value</param>
        /// <returns>Returns a new BilanzEinstellungenDetsSpItem</returns>
        public static BilanzEinstellungenDetsSpItem Fetch(IEntityAdapter adapter
            , string sEinstellungsGUID
            , short spalte
            )
        {
            // Without an explicit flag, the fetch runs with uncommittedSnapshot set to false.
            return Fetch(adapter, sEinstellungsGUID, spalte, false);
        }

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenDetsSpItem object with its properties populated from the
        /// database. This function queries for the row with the primary key(s) specified as
        /// its parameters.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        /// <param name="spalte">An entity key value</param>
        /// <param name="uncommittedSnapshot">Indicates if the fetch occurs with or without locks</param>
        /// <returns>Returns a new BilanzEinstellungenDetsSpItem</returns>
        public static BilanzEinstellungenDetsSpItem Fetch(IEntityAdapter adapter
            , string sEinstellungsGUID
            , short spalte
            , bool uncommittedSnapshot)
        {
            // Both key fields go into the clause, so at most the one row with this setting and
            // column number can match.
            QueryParameterList param = new QueryParameterList();
            param.UncommittedSnapshot = uncommittedSnapshot;
            param.AddClauseParameter(sEinstellungsGUIDFieldID, sEinstellungsGUID);
            param.AddClauseParameter(SpalteFieldID, spalte);

            return BilanzEinstellungenDetsSpItem.Fetch(adapter, param);
        }

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenDetsSpItem object with its properties populated from the
        /// database. This function uses the QueryParameterList object to find a matching row.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="parameters">An instance of a QueryParameterList object which contains the select criteria</param>
        /// <returns>Returns a new BilanzEinstellungenDetsSpItem object</returns>
        public static BilanzEinstellungenDetsSpItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // What comes back when no row matches is decided by the adapter's Fetch.
            return adapter.Fetch<BilanzEinstellungenDetsSpItem>(parameters);
        }
        #endregion

        #region Queries

        #region Delete Queries

        /// <summary>
        /// Deletes BilanzEinstellungenDetsSpItem from database
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        /// <param name="spalte">An entity key value</param>
        /// <returns>bool to determine whether the BilanzEinstellungenDetsSpItem record was deleted or not</returns>
        public static bool Delete(IEntityAdapter adapter
            , string sEinstellungsGUID
            , short spalte
            )
        {
            // A bare item holding only the key is enough to name the row to delete; no prior fetch
            // is needed.
            var item = new BilanzEinstellungenDetsSpItem(sEinstellungsGUID, spalte);

            // Turns the adapter's result into a bool, so the caller gets no reason when the delete
            // fails.
            return adapter.TryDelete(item).IsSucceeded;
        }
        
        #endregion

        #endregion

        /// <summary>
        /// Left empty, so this item does nothing when a child entity changes.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }


    #region BilanzEinstellungenDetsSpSet Entity Class Item States

    /// <summary>
    /// A collection that stores BilanzEinstellungenDetsSpItem objects.
    /// </summary>
    [Serializable()]
    public class BilanzEinstellungenDetsSpSet : EntitySet<BilanzEinstellungenDetsSpItem>
    {
        #region BilanzEinstellungenDetsSpSet Constructors

        /// <summary>
        /// Constructor
        /// </summary>
        public BilanzEinstellungenDetsSpSet()
        {
        }
        #endregion

        #region BilanzEinstellungenDetsSpSet Properties

        /// <value>
        /// <para>Returns the data type of this entity.</para>
        /// </value>
        public override Type EntityType
        {
            // Names the item type the set holds, not the set's own type.
            get { return typeof(BilanzEinstellungenDetsSpItem); }
        }
        #endregion

        #region Fetch methods

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenDetsSpSet object with its properties populated
        /// from the database. This function synchronously queries and returns all rows
        /// matching the current query parameters. If no parameters exist in the QueryParameterList with which
        /// to select rows, then all rows will be selected and returned. This is a large
        /// query and should only be used if you have also set a BoundaryClause to restrict
        /// the number of rows returned by the query.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <returns>Returns a new BilanzEinstellungenDetsSpSet object</returns>
        /// <seealso cref="EntitySet{BilanzEinstellungenDetsSpItem}"/>
        public static BilanzEinstellungenDetsSpSet Fetch(IEntityAdapter adapter)
        {
            // Without an explicit flag, uncommittedSnapshot is false. No clause is added, so every
            // row of the table is read.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenDetsSpSet object with its properties populated
        /// from the database. This function synchronously queries and returns all rows
        /// matching the current query parameters. If no parameters exist in the QueryParameterList with which
        /// to select rows, then all rows will be selected and returned. This is a large
        /// query and should only be used if you have also set a BoundaryClause to restrict
        /// the number of rows returned by the query.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="uncommittedSnapshot">Indicates if the fetch occurs with or without locks</param>
        ///<returns>Returns a new BilanzEinstellungenDetsSpSet object</returns>
        /// <seealso cref="EntitySet{BilanzEinstellungenDetsSpItem}"/>
        public static BilanzEinstellungenDetsSpSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            // Only the snapshot flag is set. With no clause parameter, the query is unfiltered and
            // returns all rows.
            QueryParameterList param = new QueryParameterList();
            param.UncommittedSnapshot = uncommittedSnapshot;

            return Fetch(adapter, param);
        }

        /// <summary>
        /// Initializes and returns a new BilanzEinstellungenDetsSpSet object with its properties populated from the
        /// database. This function synchronously queries and returns all rows matching the
        /// specifications given by the QueryParameterList parameters. This is a large query
        /// and should only be used if you have also set a BoundaryClause to restrict
        /// the number of rows returned by the query.
        /// </summary>
        /// <param name="adapter">IEntityAdapter instance to use</param>
        /// <param name="parameters">An instance of a QueryParameterList object which contains the select criteria</param>
        /// <returns>
        /// <para>Returns a new BilanzEinstellungenDetsSpSet object</para>
        /// </returns>
        /// <seealso cref="BilanzEinstellungenDetsSpSet"/>
        public static BilanzEinstellungenDetsSpSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every list overload ends here; the adapter builds the set from the parameters passed
            // in.
            return adapter.Fetch<BilanzEinstellungenDetsSpSet>(parameters);
        }
        
        /// <summary>
        /// Finds the BilanzEinstellungenDetsSpItem object in the collection with the given primary
        /// keys.
        /// </summary>
        /// <param name="sEinstellungsGUID">An entity key value</param>
        /// <param name="spalte">An entity key value</param>
        /// <returns>
        /// <para>Returns the BilanzEinstellungenDetsSpItem object if found.</para>
        /// </returns>
        public BilanzEinstellungenDetsSpItem FindItem(string sEinstellungsGUID, short spalte)
        {
            // Searches the rows already loaded in this set and does not query the database. Both
            // key fields must match.
            PredicatePropertyCollection param = new PredicatePropertyCollection();
            param.AddEquals(BilanzEinstellungenDetsSpItem.sEinstellungsGUIDFieldID, sEinstellungsGUID);
            param.AddEquals(BilanzEinstellungenDetsSpItem.SpalteFieldID, spalte);

            // Returns the first match. Since both parts of the key are compared, there is normally
            // at most one.
            return this.FindFirst(param);
        }
        #endregion
    }
    #endregion
}
