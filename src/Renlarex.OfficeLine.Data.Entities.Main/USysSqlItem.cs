/*
 * Maps a row keyed by a single integer ID onto the EntityItem base. The row carries an optional
 * Mandant, optional short Page and Mode values, a user name, several text columns including Sql,
 * and a Timestamp. Every property reads and writes the base field store through the name
 * constants. Each nullable column has a hidden, read-only twin that reads the same column through
 * the non-nullable accessor. Single items are created, fetched and deleted by ID through the
 * adapter. USysSqlSet loads all rows for one Mandant value and can find one of its rows by ID.
 */
using System;
using System.ComponentModel;
using System.Data;
using Core=Renlarex.Core;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region  USysSqlItem
    [Serializable()]    
    public class USysSqlItem : EntityItem
    {
        #region  Fieldnames
        /// <summary>
        /// These constants name the columns both in the base field store and in query clauses. The
        /// literals used in USysSqlSet below must stay equal to them.
        /// </summary>
        public const string IDFieldID = "ID";
        public const string MandantFieldID = "Mandant";
        public const string UserNameFieldID = "UserName";
        public const string TablesFieldID = "Tables";
        public const string FilterFieldID = "Filter";
        public const string PageFieldID = "Page";
        public const string ModeFieldID = "Mode";
        public const string TableFieldID = "Table";
        public const string FieldFieldID = "Field";
        public const string ExpressionFieldID = "Expression";
        public const string CriteriaFieldID = "Criteria";
        public const string SqlFieldID = "Sql";
        public const string TimestampFieldID = "Timestamp";
        #endregion
        #region Constructors
        public USysSqlItem() { }
        /// <summary>
        /// Only ID is set here. Every other column stays unset until it is loaded or assigned.
        /// </summary>
        public USysSqlItem(
            int iD)
        {
            this.ID = iD;
        }
        /// <summary>
        /// After Clone copies all fields, ID is reset to 0 so the copy stops carrying the source's
        /// key. For example, a source with ID 17 and Mandant 2 yields a copy with ID 0 and Mandant
        /// 2.
        /// </summary>
        public USysSqlItem(USysSqlItem source)
        {
            this.Clone(source);
            //don't copy primary keys
            this.ID = 0;
        }
        #endregion
        #region  Properties
        /// <summary>
        /// ID is the only key column. Create, Fetch, Delete and FindItem all identify a row by it.
        /// </summary>
        public int ID
        {
            get {return this.GetInt32(IDFieldID);}
            set { this[IDFieldID] = value; }
        }
        /// <summary>
        /// Mandant is nullable on this item and is not part of the key. Even so, USysSqlSet selects
        /// its rows by this column.
        /// </summary>
        public short? Mandant
        {
            get { return this.GetNullableInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        /// <summary>
        /// A hidden, read-only twin of Mandant that reads the same column through the non-nullable
        /// Int16 accessor. Each later *Value property follows the same pattern for its own column.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public short MandantValue
        {
            get {return this.GetInt16(MandantFieldID);}
        }
        /// <summary>
        /// UserName, Tables, Filter and the other string columns below all use the nullable string
        /// accessor, and their setters write straight into the field store.
        /// </summary>
        public string UserName
        {
            get { return this.GetNullableString(UserNameFieldID); }
            set { this[UserNameFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string UserNameValue
        {
            get {return this.GetString(UserNameFieldID);}
        }
        public string Tables
        {
            get { return this.GetNullableString(TablesFieldID); }
            set { this[TablesFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string TablesValue
        {
            get {return this.GetString(TablesFieldID);}
        }
        public string Filter
        {
            get { return this.GetNullableString(FilterFieldID); }
            set { this[FilterFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string FilterValue
        {
            get {return this.GetString(FilterFieldID);}
        }
        /// <summary>
        /// Page and Mode are stored as nullable shorts with hidden non-nullable twins, in the same
        /// way as Mandant.
        /// </summary>
        public short? Page
        {
            get { return this.GetNullableInt16(PageFieldID); }
            set { this[PageFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public short PageValue
        {
            get {return this.GetInt16(PageFieldID);}
        }
        public short? Mode
        {
            get { return this.GetNullableInt16(ModeFieldID); }
            set { this[ModeFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public short ModeValue
        {
            get {return this.GetInt16(ModeFieldID);}
        }
        public string Table
        {
            get { return this.GetNullableString(TableFieldID); }
            set { this[TableFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string TableValue
        {
            get {return this.GetString(TableFieldID);}
        }
        public string Field
        {
            get { return this.GetNullableString(FieldFieldID); }
            set { this[FieldFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string FieldValue
        {
            get {return this.GetString(FieldFieldID);}
        }
        public string Expression
        {
            get { return this.GetNullableString(ExpressionFieldID); }
            set { this[ExpressionFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string ExpressionValue
        {
            get {return this.GetString(ExpressionFieldID);}
        }
        public string Criteria
        {
            get { return this.GetNullableString(CriteriaFieldID); }
            set { this[CriteriaFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string CriteriaValue
        {
            get {return this.GetString(CriteriaFieldID);}
        }
        /// <summary>
        /// Sql is held like any other string column. This class only stores and returns it and
        /// executes nothing itself.
        /// </summary>
        public string Sql
        {
            get { return this.GetNullableString(SqlFieldID); }
            set { this[SqlFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string SqlValue
        {
            get {return this.GetString(SqlFieldID);}
        }
        /// <summary>
        /// The Timestamp bytes are hidden from binding and browsing but can still be assigned.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            get {return this.GetBytes(TimestampFieldID);}
            set { this[TimestampFieldID] = value; }
        }
        #endregion
        #region IEntityItem
        public override Type EntityType
        {
            get { return typeof(USysSqlItem); }
        }
        #region Static Fetch-Methods
        /// <summary>
        /// Builds an unsaved item holding the ID and the adapter. No adapter call happens here.
        /// </summary>
        public static USysSqlItem Create(
                IEntityAdapter adapter,
                int iD)
        {
            var item = new USysSqlItem(
                    iD){Adapter=adapter};
            return item;
        }
        /// <summary>
        /// Fixes uncommittedSnapshot to false, so this overload always asks for a committed read.
        /// </summary>
        public static USysSqlItem Fetch(
                IEntityAdapter adapter,
                int iD)
        {
            return Fetch(
                    adapter,
                    iD,
                    false);
        }
        public static USysSqlItem Fetch(
                IEntityAdapter adapter,
                int iD,
        bool uncommittedSnapshot)
        {
            // The snapshot flag is carried on the parameter list itself rather than passed to the
            // adapter separately.
            var parameters = new QueryParameterList{UncommittedSnapshot=uncommittedSnapshot};
            {
                // Adds a single clause on ID. For iD 17, the adapter receives one parameter named
                // "ID" with the value 17.
                parameters.AddClauseParameter(IDFieldID, iD);
            }
            return Fetch(adapter,parameters);
        }
        /// <summary>
        /// Every single-item fetch in this class ends here with the adapter's generic Fetch.
        /// </summary>
        public static USysSqlItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSqlItem>(parameters);
        }
        /// <summary>
        /// Deletes by key without loading the row first. A fresh item holding only the ID goes to
        /// TryDelete, and the returned state is reduced to its success flag.
        /// </summary>
        public static bool Delete(
                IEntityAdapter adapter,
            int iD)
        {
            USysSqlItem itemToDelete = new USysSqlItem(
            iD);
            var state = adapter.TryDelete(itemToDelete);
            return state.IsSucceeded;
        }
        #endregion
        #region Related entities
        /// <summary>
        /// This override does nothing, so no child entity gets key values copied from this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
        #endregion
    }
    #endregion
    #region  USysSqlSet
    [Serializable()]
    public class USysSqlSet : EntitySet<USysSqlItem>
    {
        public USysSqlSet() { }
        /// <summary>
        /// Names USysSqlItem as the element type of the set.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(USysSqlItem); }
        }
        #region Static Fetch-Methods
                /// <summary>
        /// Fetches data for all data associated to <see cref="short"/> <param name="mandant"></param>
        /// </summary>
        public static USysSqlSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Forwards with false, so a committed read is requested.
            return Fetch(adapter,
                    mandant,
                    false
            );
        }
        public static USysSqlSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            // The clause below uses the literal "Mandant", which must stay equal to
            // MandantFieldID. Passing mandant 2 sends one parameter, Mandant=2, together with the
            // snapshot flag.
            var parameters = new QueryParameterList{UncommittedSnapshot=uncommittedSnapshot};

                {parameters.AddClauseParameter("Mandant",mandant);};
            return Fetch(adapter,parameters);
        }
        /// <summary>
        /// Every set fetch in this class ends here with the adapter's generic Fetch for the set
        /// type.
        /// </summary>
        public static USysSqlSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSqlSet>(parameters);
        }
        #endregion
        #region  Related sets/items
        #endregion
        #region  Helper-Methods
        /// <summary>
        /// Returns the first found <see cref="USysSqlItem"/> based on the primary key(s).
        /// </summary>
        public USysSqlItem FindItem(
                int iD)
        {
            // Looks up by the literal "ID" rather than IDFieldID, so both must stay the same
            // string for the lookup to find anything.
            return this.FindFirst("ID",iD);
        }        
        #endregion
    }
    #endregion
}
