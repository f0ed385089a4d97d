/*
 * Maps a row keyed by an integer UserID onto the EntityItem base, with an optional UserName and a
 * Timestamp. Each property reads and writes the base field store through the name constants.
 * Single rows are created, fetched and deleted by UserID through the adapter. USysUserIDSet loads
 * every row and can find one of its rows by UserID.
 */
using System;
using System.ComponentModel;
using System.Data;
using Core=Renlarex.Core;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region  USysUserIDItem
    [Serializable()]    
    public class USysUserIDItem : EntityItem
    {
        #region  Fieldnames
        /// <summary>
        /// These constants are the keys into the field store and the clause names. The "UserID"
        /// literal in FindItem must match UserIDFieldID.
        /// </summary>
        public const string UserIDFieldID = "UserID";
        public const string UserNameFieldID = "UserName";
        public const string TimestampFieldID = "Timestamp";
        #endregion
        #region Constructors
        public USysUserIDItem() { }
        /// <summary>
        /// Only UserID is set here. UserName and Timestamp stay unset until they are loaded or
        /// assigned.
        /// </summary>
        public USysUserIDItem(int userID)
        {
            this.UserID = userID;
        }
        /// <summary>
        /// Clone copies all fields, UserID included, so the copy keeps its source's key.
        /// </summary>
        public USysUserIDItem(USysUserIDItem source)
        {
            this.Clone(source);
        }
        #endregion
        #region  Properties
        public int UserID
        {
            get {return this.GetInt32(UserIDFieldID);}
            set { this[UserIDFieldID] = value; }
        }
        /// <summary>
        /// Reads through the nullable accessor. UserNameValue below reads the same column through
        /// the plain accessor and has no setter.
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
            get { return typeof(USysUserIDItem); }
        }
        #region Static Fetch-Methods
        /// <summary>
        /// Builds an unsaved item that holds the UserID and the adapter, without calling the
        /// adapter.
        /// </summary>
        public static USysUserIDItem Create(
                IEntityAdapter adapter,
                int userID)
        {
            var item = new USysUserIDItem(
                    userID){Adapter=adapter};
            return item;
        }
        /// <summary>
        /// Passes false for uncommittedSnapshot, so this overload always reads committed data.
        /// </summary>
        public static USysUserIDItem Fetch(
                IEntityAdapter adapter,
                int userID)
        {
            return Fetch(
                    adapter,
                    userID,
                    false);
        }
        public static USysUserIDItem Fetch(
                IEntityAdapter adapter,
                int userID,
        bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList{UncommittedSnapshot=uncommittedSnapshot};
            {
                // For userID 5, the list carries one parameter named "UserID" with the value 5,
                // plus the snapshot flag set above.
                parameters.AddClauseParameter(UserIDFieldID, userID);
            }
            return Fetch(adapter,parameters);
        }
        /// <summary>
        /// Every single-item fetch in this class ends at the adapter's generic Fetch.
        /// </summary>
        public static USysUserIDItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysUserIDItem>(parameters);
        }
        /// <summary>
        /// A key-only item with no Adapter assigned is handed to TryDelete. Only whether that call
        /// succeeded is returned.
        /// </summary>
        public static bool Delete(
                IEntityAdapter adapter,
            int userID)
        {
            USysUserIDItem itemToDelete = new USysUserIDItem(
            userID);
            var state = adapter.TryDelete(itemToDelete);
            return state.IsSucceeded;
        }
        #endregion
        #region Related entities
        /// <summary>
        /// This override does nothing, so no child entity gets its key fields filled from this
        /// item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
        #endregion
    }
    #endregion
    #region  USysUserIDSet
    [Serializable()]
    public class USysUserIDSet : EntitySet<USysUserIDItem>
    {
        public USysUserIDSet() { }
        public override Type EntityType
        {
            get { return typeof(USysUserIDItem); }
        }
        #region Static Fetch-Methods
                /// <summary>
        /// Fetches all data for <see cref="USysUserIDSet"/>
        /// </summary>
        public static USysUserIDSet Fetch(IEntityAdapter adapter)
        {
            // No clause parameters are added on this path, matching the summary's fetch of all
            // data. Passing false asks for a committed read.
            return Fetch(adapter,
                    false
            );
        }
        public static USysUserIDSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList{UncommittedSnapshot=uncommittedSnapshot};
            return Fetch(adapter,parameters);
        }
        public static USysUserIDSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysUserIDSet>(parameters);
        }
        #endregion
        #region  Related sets/items
        #endregion
        #region  Helper-Methods
        /// <summary>
        /// Returns the first found <see cref="USysUserIDItem"/> based on the primary key(s).
        /// </summary>
        public USysUserIDItem FindItem(
                int userID)
        {
            // The literal "UserID" must stay equal to UserIDFieldID for this lookup to find
            // anything.
            return this.FindFirst("UserID",userID);
        }        
        #endregion
    }
    #endregion
}
