/*
 * Maps one setup row, keyed by the three strings Tree, Token and Property, onto the EntityItem
 * base; the row also holds a nullable Value and a Timestamp. USysSetupSet loads all rows at once.
 * Every property reads and writes the base field store through the name constants, so those
 * constants are the only link between the properties and the columns. Single-item fetches pass
 * from the key overloads into a QueryParameterList and then to the adapter's generic Fetch. A
 * delete builds a key-only item and returns whether the adapter reported success, and the set can
 * search its rows by the same three keys.
 */
using System;
using System.ComponentModel;
using System.Data;
using Core=Renlarex.Core;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region  USysSetupItem
    [Serializable()]    
    public class USysSetupItem : EntityItem
    {
        #region  Fieldnames
        /// <summary>
        /// These field-name constants are the keys into the base field store and the clause names
        /// in queries. Renaming one changes the column that every accessor and fetch in this type
        /// refers to.
        /// </summary>
        public const string TreeFieldID = "Tree";
        public const string TokenFieldID = "Token";
        public const string PropertyFieldID = "Property";
        public const string ValueFieldID = "Value";
        public const string TimestampFieldID = "Timestamp";
        #endregion
        #region Constructors
        public USysSetupItem() { }
        /// <summary>
        /// Only the three key fields are set here. Value and Timestamp stay unset until they are
        /// loaded or assigned.
        /// </summary>
        public USysSetupItem(string tree,
            string token,
            string property)
        {
            this.Tree = tree;
            this.Token = token;
            this.Property = property;
        }
        /// <summary>
        /// Clone copies every field of source, including the three key strings, so the copy carries
        /// the same key as its source.
        /// </summary>
        public USysSetupItem(USysSetupItem source)
        {
            this.Clone(source);
        }
        #endregion
        #region  Properties
        public string Tree
        {
            get {return this.GetString(TreeFieldID);}
            set { this[TreeFieldID] = value; }
        }
        public string Token
        {
            get {return this.GetString(TokenFieldID);}
            set { this[TokenFieldID] = value; }
        }
        public string Property
        {
            get {return this.GetString(PropertyFieldID);}
            set { this[PropertyFieldID] = value; }
        }
        public string Value
        {
            // Reads the column through the nullable accessor. ValueValue below reads the same
            // column through the plain accessor.
            get { return this.GetNullableString(ValueFieldID); }
            set { this[ValueFieldID] = value; }
        }
        /// <summary>
        /// This is a read-only twin of Value over the same column. The attributes hide it from data
        /// binding and from property browsing.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string ValueValue
        {
            get {return this.GetString(ValueFieldID);}
        }
        /// <summary>
        /// Hidden from binding and browsing like ValueValue, but this one has a setter, so the raw
        /// bytes can be assigned as well as read.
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
        /// <summary>
        /// Reports the concrete item type to the base; here that is this class itself.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(USysSetupItem); }
        }
        #region Static Fetch-Methods
        /// <summary>
        /// Builds an unsaved item that holds the three keys and the adapter in one expression. No
        /// adapter call is made here.
        /// </summary>
        public static USysSetupItem Create(
                IEntityAdapter adapter,
                string tree,
        string token,
        string property)
        {
            var item = new USysSetupItem(
                    tree,
                    token,
                    property){Adapter=adapter};
            return item;
        }
        /// <summary>
        /// This overload passes false for uncommittedSnapshot, so callers who omit the flag get a
        /// committed read.
        /// </summary>
        public static USysSetupItem Fetch(
                IEntityAdapter adapter,
                string tree,
        string token,
        string property)
        {
            return Fetch(
                    adapter,
                    tree,
                    token,
                    property,
                    false);
        }
        public static USysSetupItem Fetch(
                IEntityAdapter adapter,
                string tree,
        string token,
        string property,
        bool uncommittedSnapshot)
        {
            // The UncommittedSnapshot flag travels on the parameter list, so the adapter receives
            // it together with the key clauses.
            var parameters = new QueryParameterList{UncommittedSnapshot=uncommittedSnapshot};
            {
                // Each key is added as a clause parameter under its field constant. For tree "A",
                // token "B" and property "C", the list holds three parameters, one per key column.
                parameters.AddClauseParameter(TreeFieldID, tree);
                parameters.AddClauseParameter(TokenFieldID, token);
                parameters.AddClauseParameter(PropertyFieldID, property);
            }
            return Fetch(adapter,parameters);
        }
        /// <summary>
        /// Every single-item fetch in this class ends here, handing the built parameter list to the
        /// adapter's generic Fetch.
        /// </summary>
        public static USysSetupItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSetupItem>(parameters);
        }
        /// <summary>
        /// Deletes by key without loading the row first. A fresh item holds only the keys and has
        /// no Adapter assigned; it is passed to TryDelete, and only the returned state's
        /// IsSucceeded flag is kept.
        /// </summary>
        public static bool Delete(
                IEntityAdapter adapter,
            string tree,
        string token,
        string property)
        {
            USysSetupItem itemToDelete = new USysSetupItem(
            tree,
                token,
                property);
            var state = adapter.TryDelete(itemToDelete);
            return state.IsSucceeded;
        }
        #endregion
        #region Related entities
        /// <summary>
        /// This override does nothing, so no child entity gets key fields copied from this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
        #endregion
    }
    #endregion
    #region  USysSetupSet
    [Serializable()]
    public class USysSetupSet : EntitySet<USysSetupItem>
    {
        public USysSetupSet() { }
        /// <summary>
        /// Names the item type that this set holds.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(USysSetupItem); }
        }
        #region Static Fetch-Methods
                /// <summary>
        /// Fetches all data for <see cref="USysSetupSet"/>
        /// </summary>
        public static USysSetupSet Fetch(IEntityAdapter adapter)
        {
            // No key clauses are added on this path, matching the summary's fetch of all data.
            // Passing false asks for a committed read.
            return Fetch(adapter,
                    false
            );
        }
        public static USysSetupSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList{UncommittedSnapshot=uncommittedSnapshot};
            return Fetch(adapter,parameters);
        }
        public static USysSetupSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysSetupSet>(parameters);
        }
        #endregion
        #region  Related sets/items
        #endregion
        #region  Helper-Methods
        /// <summary>
        /// Returns the first found <see cref="USysSetupItem"/> based on the primary key(s).
        /// </summary>
        public USysSetupItem FindItem(
                string tree,
                string token,
                string property)
        {
            // Builds three equality predicates, using string literals that must stay equal to the
            // field constants. For "A", "B" and "C", FindFirst looks for the first item whose
            // Tree, Token and Property equal those values.
            var propertiesToFind = new PredicatePropertyCollection();
            {
            propertiesToFind.AddEquals("Tree",tree);
            propertiesToFind.AddEquals("Token",token);
            propertiesToFind.AddEquals("Property",property);
            }
            return this.FindFirst(propertiesToFind);
        }        
        #endregion
    }
    #endregion
}
