using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;
using System.ComponentModel;
using System.Data;
using System.Text;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// Record of one attribute value of a product configuration class; its key has five parts:
    /// ConnID, Class, Zuordnung, AuspraegungID and Merkmal.
    /// </summary>
    [Serializable]
    public class TempPKonfigClassAuspraegungenItem : EntityItem {
        #region Public Constants
        public const string MerkmalFieldID = "Merkmal";
        public const string ConnIDFieldID = "ConnID";
        /// <summary>
        /// The constant and property carry the suffix Value because the field name is Class, but
        /// the stored field name stays "Class".
        /// </summary>
        public const string ClassValueFieldID = "Class";
        public const string ZuordnungFieldID = "Zuordnung";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string DatentypFieldID = "Datentyp";
        public const string AuspraegungFieldID = "Auspraegung";
        /// <summary>
        /// The value can be held in one of the typed columns Txt, Int, Float or Date next to the
        /// plain Auspraegung string; Datentyp is stored alongside them.
        /// </summary>
        public const string AuspraegungTxtFieldID = "AuspraegungTxt";
        public const string AuspraegungIntFieldID = "AuspraegungInt";
        public const string AuspraegungFloatFieldID = "AuspraegungFloat";
        public const string AuspraegungDateFieldID = "AuspraegungDate";
        public const string TimestampFieldID = "Timestamp";
        #endregion


        #region Constructors
        /// <summary>Initializes a new instance of the <see cref="TempPKonfigClassAuspraegungenItem"/> class.</summary>
        public TempPKonfigClassAuspraegungenItem() {
        }

        /// <summary>Initializes a new instance of the <see cref="TempPKonfigClassAuspraegungenItem"/> class using Primary Key and other mandatory data.</summary>
        public TempPKonfigClassAuspraegungenItem(Int32 connID, String classValue, String zuordnung, Int32 auspraegungID, String merkmal) {
            // All five key parts are set here, so an item built with this constructor can be used
            // directly for Fetch, Delete or saving.
            this.ConnID = connID;
            this.ClassValue = classValue;
            this.Zuordnung = zuordnung;
            this.AuspraegungID = auspraegungID;
            this.Merkmal = merkmal;
        }

        /// <summary>Initializes a new instance of the <see cref="TempPKonfigClassAuspraegungenItem"/> class by providing a source object for cloning.</summary>
        public TempPKonfigClassAuspraegungenItem(TempPKonfigClassAuspraegungenItem source) {
            // Copies the field values of the source, key included; the adapter is not assigned by
            // this code.
            base.Clone(source);
        }
        #endregion


        #region Public Properties
        /// <summary>Gets or sets the value of the Merkmal property.</summary>
        public String Merkmal {
            get { return (String)this.GetString(MerkmalFieldID); }
            set { this[MerkmalFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the ConnID property.</summary>
        public Int32 ConnID {
            get { return (Int32)this.GetInt32(ConnIDFieldID); }
            set { this[ConnIDFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the Class property.</summary>
        public String ClassValue {
            // GetString is used for every key part; only the non-key fields use the nullable
            // getters.
            get { return (String)this.GetString(ClassValueFieldID); }
            set { this[ClassValueFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the Zuordnung property.</summary>
        public String Zuordnung {
            get { return (String)this.GetString(ZuordnungFieldID); }
            set { this[ZuordnungFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the AuspraegungID property.</summary>
        public Int32 AuspraegungID {
            get { return (Int32)this.GetInt32(AuspraegungIDFieldID); }
            set { this[AuspraegungIDFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the Datentyp property.</summary>
        public String Datentyp {
            get { return (String)this.GetNullableString(DatentypFieldID); }
            set { this[DatentypFieldID] = value; }
        }

        /// <summary>Gets the value of the Datentyp property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String DatentypValue {
            get { return (String)this.GetString(DatentypFieldID); }
        }

        /// <summary>Gets or sets the value of the Auspraegung property.</summary>
        public String Auspraegung {
            get { return (String)this.GetNullableString(AuspraegungFieldID); }
            set { this[AuspraegungFieldID] = value; }
        }

        /// <summary>Gets the value of the Auspraegung property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String AuspraegungValue {
            get { return (String)this.GetString(AuspraegungFieldID); }
        }

        /// <summary>Gets or sets the value of the AuspraegungTxt property.</summary>
        public String AuspraegungTxt {
            get { return (String)this.GetNullableString(AuspraegungTxtFieldID); }
            set { this[AuspraegungTxtFieldID] = value; }
        }

        /// <summary>Gets the value of the AuspraegungTxt property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String AuspraegungTxtValue {
            get { return (String)this.GetString(AuspraegungTxtFieldID); }
        }

        /// <summary>Gets or sets the value of the AuspraegungInt property.</summary>
        public Int32? AuspraegungInt {
            // Null means the integer value is unset; AuspraegungIntValue reads the same field as a
            // plain Int32.
            get { return (Int32?)this.GetNullableInt32(AuspraegungIntFieldID); }
            set { this[AuspraegungIntFieldID] = value; }
        }

        /// <summary>Gets the value of the AuspraegungInt property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Int32 AuspraegungIntValue {
            get { return (Int32)this.GetInt32(AuspraegungIntFieldID); }
        }

        /// <summary>Gets or sets the value of the AuspraegungFloat property.</summary>
        public Double? AuspraegungFloat {
            // Stored as Double, so decimal fractions may not round-trip exactly;
            // AuspraegungFloatValue is the non-nullable read of the same field.
            get { return (Double?)this.GetNullableDouble(AuspraegungFloatFieldID); }
            set { this[AuspraegungFloatFieldID] = value; }
        }

        /// <summary>Gets the value of the AuspraegungFloat property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Double AuspraegungFloatValue {
            get { return (Double)this.GetDouble(AuspraegungFloatFieldID); }
        }

        /// <summary>Gets or sets the value of the AuspraegungDate property.</summary>
        public DateTime? AuspraegungDate {
            get { return (DateTime?)this.GetNullableDateTime(AuspraegungDateFieldID); }
            set { this[AuspraegungDateFieldID] = value; }
        }

        /// <summary>Gets the value of the AuspraegungDate property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public DateTime AuspraegungDateValue {
            get { return (DateTime)this.GetDateTime(AuspraegungDateFieldID); }
        }

        /// <summary>Returns Type of the <see cref="TempPKonfigClassAuspraegungenItem"/></summary>
        public override Type EntityType {
            get { return typeof(TempPKonfigClassAuspraegungenItem); }
        }

        /// <summary>Gets or sets the value of the Timestamp property.</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Byte[] Timestamp {
            get { return (Byte[])this.GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion
        

        #region Public Static Methods: Create, Fetch, FetchByAdapter, Delete
        /// <summary>Creates an item entity by setting a reference to the adapter object</summary>
        public static TempPKonfigClassAuspraegungenItem Create(IEntityAdapter adapter, Int32 connID, String classValue, String zuordnung, Int32 auspraegungID, String merkmal) {
            // Unlike the consumption record, creation here requires the whole key, and the adapter
            // is attached after the key fields are set.
            TempPKonfigClassAuspraegungenItem entity = new TempPKonfigClassAuspraegungenItem(connID, classValue, zuordnung, auspraegungID, merkmal);
            entity.Adapter = adapter;
            return entity;
        }

        /// <summary>Returns an Item entity object by identifying record by unique key</summary>
        public static TempPKonfigClassAuspraegungenItem Fetch(IEntityAdapter adapter, Int32 connID, String classValue, String zuordnung, Int32 auspraegungID, String merkmal) {
            // Defaults to a committed read of one record by the full five-part key.
            return TempPKonfigClassAuspraegungenItem.Fetch(adapter, connID, classValue, zuordnung, auspraegungID, merkmal, false);
        }

        /// <summary>Returns an Item entity object for uncommitted read</summary>
        public static TempPKonfigClassAuspraegungenItem Fetch(IEntityAdapter adapter, Int32 connID, String classValue, String zuordnung, Int32 auspraegungID, String merkmal, Boolean uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All five key parts become clauses; leaving one out would no longer identify a single
            // record.
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(ClassValueFieldID, classValue);
            parameters.AddClauseParameter(ZuordnungFieldID, zuordnung);
            parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
            parameters.AddClauseParameter(MerkmalFieldID, merkmal);
            return TempPKonfigClassAuspraegungenItem.Fetch(adapter, parameters);
        }

        /// <summary>Returns an Item entity object by setting QueryParameters</summary>
        /// <remarks>returns NULL if no record found.</remarks>
        public static TempPKonfigClassAuspraegungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // Returns null when no record matches the parameters.
            return adapter.Fetch<TempPKonfigClassAuspraegungenItem>(parameters);
        }

        /// <summary>Deletes Entity from the Data Store based on unique key</summary>
        public static Boolean Delete(IEntityAdapter adapter, Int32 connID, String classValue, String zuordnung, Int32 auspraegungID, String merkmal) {
            // The delete identifies the row only by the five key parts given here; other fields
            // stay unset.
            TempPKonfigClassAuspraegungenItem entity = new TempPKonfigClassAuspraegungenItem(connID, classValue, zuordnung, auspraegungID, merkmal);
            // Returns false when the delete does not succeed, including when no row matches the
            // key.
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion


        #region Protected Methods
        /// <summary>Updates the specified constrained child entity</summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
        #endregion

    }

    /// <summary>
    /// Collection of configuration attribute values loaded in one query and searched in memory by
    /// the full key.
    /// </summary>
    [Serializable]
    public class TempPKonfigClassAuspraegungenSet : EntitySet<TempPKonfigClassAuspraegungenItem> {
        #region Constructors
        /// <summary>Initializes a new instance of the TempPKonfigClassAuspraegungenSetEntity class</summary>
        public TempPKonfigClassAuspraegungenSet() { }
        #endregion
        

        #region Public Properties
        /// <summary>Returns Type of the EntityItem</summary>
        public override Type EntityType {
            get { return typeof(TempPKonfigClassAuspraegungenItem); }
        }
        #endregion
        

        #region Public Static Methods: Fetch, FetchByAdapter
        /// <summary>Returns an Entity object by querying all records</summary>
        public static TempPKonfigClassAuspraegungenSet Fetch(IEntityAdapter adapter) {
            // With no parameters and a committed read, this loads every record of the table.
            return TempPKonfigClassAuspraegungenSet.Fetch(adapter, false);
        }

        /// <summary>Returns an Entity object by querying all records</summary>
        public static TempPKonfigClassAuspraegungenSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return TempPKonfigClassAuspraegungenSet.Fetch(adapter, parameters);
        }

        /// <summary>Returns an Entity object by setting QueryParameters</summary>
        public static TempPKonfigClassAuspraegungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // The adapter result is cast to this set type for the generic argument.
            return (TempPKonfigClassAuspraegungenSet)adapter.Fetch<TempPKonfigClassAuspraegungenSet>(parameters);
        }
        #endregion


        #region Public Methods: FindItem
        /// <summary>Returns ItemEntity by matching primary properties</summary>
        /// <remarks>Returns NULL if not found.</remarks>
        public TempPKonfigClassAuspraegungenItem FindItem(Int32 connID, String classValue, String zuordnung, Int32 auspraegungID, String merkmal) {
            // All five key parts must be equal for an item to match; the search covers only items
            // already in this set.
            PredicatePropertyCollection filter = new PredicatePropertyCollection();
            filter.AddEquals(TempPKonfigClassAuspraegungenItem.ConnIDFieldID, connID);
            filter.AddEquals(TempPKonfigClassAuspraegungenItem.ClassValueFieldID, classValue);
            filter.AddEquals(TempPKonfigClassAuspraegungenItem.ZuordnungFieldID, zuordnung);
            filter.AddEquals(TempPKonfigClassAuspraegungenItem.AuspraegungIDFieldID, auspraegungID);
            filter.AddEquals(TempPKonfigClassAuspraegungenItem.MerkmalFieldID, merkmal);
            // Returns the first matching item, or null when none matches.
            return this.FindFirst(filter);
        }
        #endregion

    }

}
