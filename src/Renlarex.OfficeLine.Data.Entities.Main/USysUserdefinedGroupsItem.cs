/*
 * Maps a row keyed by an integer ID onto the EntityItem base, with an optional Property string, an
 * optional short named Type and a Timestamp. Each property reads and writes the base field store
 * through the name constants. Each nullable column also has a hidden, read-only twin over the
 * plain accessor. Single rows are created, fetched and deleted by ID through the adapter.
 * USysUserdefinedGroupsSet loads every row and can find one of its rows by ID.
 */
using System;
using System.ComponentModel;
using System.Data;
using Core=Renlarex.Core;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region  USysUserdefinedGroupsItem
    [Serializable()]    
    public class USysUserdefinedGroupsItem : EntityItem
    {
        #region  Fieldnames
        /// <summary>
        /// These constants serve as field-store keys and query clause names. The "ID" literal in
        /// FindItem must match IDFieldID.
        /// </summary>
        public const string IDFieldID = "ID";
        public const string PropertyFieldID = "Property";
        public const string TypeFieldID = "Type";
        public const string TimestampFieldID = "Timestamp";
        #endregion
        #region Constructors
        public USysUserdefinedGroupsItem() { }
        /// <summary>
        /// Only ID is set here. Property, Type and Timestamp stay unset until they are loaded or
        /// assigned.
        /// </summary>
        public USysUserdefinedGroupsItem(
            int iD)
        {
            this.ID = iD;
        }
        /// <summary>
        /// Clone copies all fields, including ID, so the copy keeps the same key as its source.
        /// </summary>
        public USysUserdefinedGroupsItem(USysUserdefinedGroupsItem source)
        {
            this.Clone(source);
        }
        #endregion
        #region  Properties
        public int ID
        {
            get {return this.GetInt32(IDFieldID);}
            set { this[IDFieldID] = value; }
        }
        /// <summary>
        /// Reads through the nullable accessor. PropertyValue below reads the same column through
        /// the plain accessor, read-only.
        /// </summary>
        public string Property
        {
            get { return this.GetNullableString(PropertyFieldID); }
            set { this[PropertyFieldID] = value; }
        }
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string PropertyValue
        {
            get {return this.GetString(PropertyFieldID);}
        }
        /// <summary>
        /// Type is a nullable short column. It is a data value, separate from the System.Type
        /// returned by EntityType.
        /// </summary>
        public short? Type
        {
            get { return this.GetNullableInt16(TypeFieldID); }
            set { this[TypeFieldID] = value; }
        }
        /// <summary>
        /// A hidden, read-only twin of Type that reads the same column through the non-nullable
        /// Int16 accessor.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public short TypeValue
        {
            get {return this.GetInt16(TypeFieldID);}
        }
        /// <summary>
        /// The Timestamp bytes are hidden from binding and browsing but remain assignable.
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
            get { return typeof(USysUserdefinedGroupsItem); }
        }
        #region Static Fetch-Methods
        /// <summary>
        /// Builds an unsaved item that holds the ID and the adapter. No adapter call is made here.
        /// </summary>
        public static USysUserdefinedGroupsItem Create(
                IEntityAdapter adapter,
                int iD)
        {
            var item = new USysUserdefinedGroupsItem(
                    iD){Adapter=adapter};
            return item;
        }
        /// <summary>
        /// Fixes uncommittedSnapshot to false, so this overload requests a committed read.
        /// </summary>
        public static USysUserdefinedGroupsItem Fetch(
                IEntityAdapter adapter,
                int iD)
        {
            return Fetch(
                    adapter,
                    iD,
                    false);
        }
        public static USysUserdefinedGroupsItem Fetch(
                IEntityAdapter adapter,
                int iD,
        bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList{UncommittedSnapshot=uncommittedSnapshot};
            {
                // Adds a single key clause. For iD 3, the adapter receives a parameter named "ID"
                // with the value 3, alongside the snapshot flag.
                parameters.AddClauseParameter(IDFieldID, iD);
            }
            return Fetch(adapter,parameters);
        }
        /// <summary>
        /// Every single-item fetch in this class ends at the adapter's generic Fetch.
        /// </summary>
        public static USysUserdefinedGroupsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysUserdefinedGroupsItem>(parameters);
        }
        /// <summary>
        /// Deletes by key without loading the row. The key-only item passes through TryDelete, and
        /// the state's IsSucceeded flag is returned.
        /// </summary>
        public static bool Delete(
                IEntityAdapter adapter,
            int iD)
        {
            USysUserdefinedGroupsItem itemToDelete = new USysUserdefinedGroupsItem(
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
    #region  USysUserdefinedGroupsSet
    [Serializable()]
    public class USysUserdefinedGroupsSet : EntitySet<USysUserdefinedGroupsItem>
    {
        public USysUserdefinedGroupsSet() { }
        public override Type EntityType
        {
            get { return typeof(USysUserdefinedGroupsItem); }
        }
        #region Static Fetch-Methods
                /// <summary>
        /// Fetches all data for <see cref="USysUserdefinedGroupsSet"/>
        /// </summary>
        public static USysUserdefinedGroupsSet Fetch(IEntityAdapter adapter)
        {
            // Adds no clause parameters, matching the summary's fetch of all data. Passing false
            // asks for a committed read.
            return Fetch(adapter,
                    false
            );
        }
        public static USysUserdefinedGroupsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList{UncommittedSnapshot=uncommittedSnapshot};
            return Fetch(adapter,parameters);
        }
        public static USysUserdefinedGroupsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysUserdefinedGroupsSet>(parameters);
        }
        #endregion
        #region  Related sets/items
        #endregion
        #region  Helper-Methods
        /// <summary>
        /// Returns the first found <see cref="USysUserdefinedGroupsItem"/> based on the primary key(s).
        /// </summary>
        public USysUserdefinedGroupsItem FindItem(
                int iD)
        {
            // The literal "ID" must stay equal to IDFieldID for this lookup to match.
            return this.FindFirst("ID",iD);
        }        
        #endregion
    }
    #endregion
}
