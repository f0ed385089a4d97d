/*
 * Maps one row keyed by four columns, Token, Property, Method and Index, onto typed properties and
 * supplies USysCommonMethodsSet for loading many rows. Each property goes through the base indexer
 * with the column-name constants. The four key columns and Owner have only a plain GetString or
 * GetInt32 accessor. Description, Command, Country, Option, OptionEx and USysSignature each come
 * as a nullable property plus a hidden *Value twin. Create and Delete build a key-only item, and
 * the Fetch overloads turn all four key parts into clause parameters before calling adapter.Fetch.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
    [Serializable()]
    public class USysCommonMethodsItem : EntityItem
    {
        /// <summary>
        /// The constructor, Fetch and the set's FindItem all use Token, Property, Method and Index
        /// together as the key. FindItem repeats them as literals, which must stay in step with
        /// these constants.
        /// </summary>
        public const string TokenFieldID = "Token";
        public const string PropertyFieldID = "Property";
        public const string MethodFieldID = "Method";
        public const string IndexFieldID = "Index";
        public const string OwnerFieldID = "Owner";
        public const string DescriptionFieldID = "Description";
        public const string CommandFieldID = "Command";
        public const string CountryFieldID = "Country";
        public const string OptionFieldID = "Option";
        public const string OptionExFieldID = "OptionEx";
        public const string USysSignatureFieldID = "USysSignature";
        public const string TimestampFieldID = "Timestamp";
        
        public USysCommonMethodsItem() { }
        /// <summary>
        /// Assigns the four key parts in the same order as the constructor parameters; every other
        /// column stays unset.
        /// </summary>
        public USysCommonMethodsItem(string token, string property, string method, int index)
        {
			Token = token;
			Property = property;
			Method = method;
			Index = index;
        }
        /// <summary>
        /// Fills this item from source through the base Clone call.
        /// </summary>
        public USysCommonMethodsItem(USysCommonMethodsItem source)
        {
            base.Clone(source); 
        }

        public string Token
        {
            get { return GetString(TokenFieldID); }
            set { this[TokenFieldID] = value;}
        }

        public string Property
        {
            get { return GetString(PropertyFieldID); }
            set { this[PropertyFieldID] = value;}
        }

        public string Method
        {
            get { return GetString(MethodFieldID); }
            set { this[MethodFieldID] = value;}
        }

        /// <summary>
        /// The key Index is an int, read through GetInt32.
        /// </summary>
        public int Index
        {
            get { return GetInt32(IndexFieldID); }
            set { this[IndexFieldID] = value;}
        }

        /// <summary>
        /// Owner has a setter and a GetString read but is not part of the key, so Fetch and Delete
        /// never use it.
        /// </summary>
        public string Owner
        {
            get { return GetString(OwnerFieldID); }
            set { this[OwnerFieldID] = value;}
        }

        public string Description
        {
            get { return GetNullableString(DescriptionFieldID); }
            set { this[DescriptionFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string DescriptionValue
        {
            get { return GetString(DescriptionFieldID); }
        }

        public string Command
        {
            get { return GetNullableString(CommandFieldID); }
            set { this[CommandFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string CommandValue
        {
            get { return GetString(CommandFieldID); }
        }

        /// <summary>
        /// Country is a nullable int here, while the class-menu and class-tree entities hold
        /// Country as short.
        /// </summary>
        public System.Nullable<int> Country
        {
            get { return GetNullableInt32(CountryFieldID); }
            set { this[CountryFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public int CountryValue
        {
            get { return GetInt32(CountryFieldID); }
        }

        public System.Nullable<int> Option
        {
            get { return GetNullableInt32(OptionFieldID); }
            set { this[OptionFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public int OptionValue
        {
            get { return GetInt32(OptionFieldID); }
        }

        /// <summary>
        /// OptionEx is a nullable string; OptionExValue reads the same column through GetString.
        /// </summary>
        public string OptionEx
        {
            get { return GetNullableString(OptionExFieldID); }
            set { this[OptionExFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string OptionExValue
        {
            get { return GetString(OptionExFieldID); }
        }

        public string USysSignature
        {
            get { return GetNullableString(USysSignatureFieldID); }
            set { this[USysSignatureFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string USysSignatureValue
        {
            get { return GetString(USysSignatureFieldID); }
        }

	    /// <summary>
	    /// This is a byte array read through GetBytes and hidden from property browsers by
	    /// Browsable(false).
	    /// </summary>
	    [Browsable(false), HiddenForDataBinding]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value;}
        }

        public override Type EntityType { get { return typeof(USysCommonMethodsItem); } }

        /// <summary>
        /// Attaches the adapter to an item carrying only the four key parts; nothing is read or
        /// deleted.
        /// </summary>
        public static USysCommonMethodsItem Create(IEntityAdapter adapter, string token, string property, string method, int index)
        {
            USysCommonMethodsItem entityItem = new USysCommonMethodsItem(token, property, method, index);
            entityItem.Adapter = adapter;
            return entityItem;
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false and delegates.
        /// </summary>
        public static USysCommonMethodsItem Fetch(IEntityAdapter adapter, string token, string property, string method, int index)
        {
            return Fetch(adapter, token, property, method, index, false);
        }

        /// <summary>
        /// For example, token "T", property "P", method "M" and index 2 add four clause parameters
        /// named Token, Property, Method and Index, plus the snapshot flag, then pass to the
        /// QueryParameterList overload.
        /// </summary>
        public static USysCommonMethodsItem Fetch(IEntityAdapter adapter, string token, string property, string method, int index, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(TokenFieldID, token);
            parameters.AddClauseParameter(PropertyFieldID, property);
            parameters.AddClauseParameter(MethodFieldID, method);
            parameters.AddClauseParameter(IndexFieldID, index);
            return Fetch(adapter, parameters);
        }

        public static USysCommonMethodsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysCommonMethodsItem>(parameters);
        }

        /// <summary>
        /// Needs all four key parts. It builds a key-only item, calls TryDelete, and returns the
        /// IsSucceeded flag without loading the row first.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string token, string property, string method, int index)
        {
            USysCommonMethodsItem entityItem = new USysCommonMethodsItem(token, property, method, index);
            return adapter.TryDelete(entityItem).IsSucceeded;
        }
 
        /// <summary>
        /// The empty override means a child entity passed in triggers no update.
        /// </summary>
        protected override void UpdateConstrainedData (IEntityItem childEntity) { }
    }
    
    /// <summary>
    /// The parameterless Fetch overloads add no clause parameters, so every matching row the
    /// adapter returns ends up in the set.
    /// </summary>
    [Serializable()]
    public class USysCommonMethodsSet : EntitySet<USysCommonMethodsItem>
    {
        public USysCommonMethodsSet() { }

        public override Type EntityType { get { return typeof(USysCommonMethodsItem); } }

        public static USysCommonMethodsSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }


        public static USysCommonMethodsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }


        public static USysCommonMethodsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysCommonMethodsSet>(parameters);
        }

        /// <summary>
        /// Adds one equality predicate per key part, in key order, and returns FindFirst's result.
        /// </summary>
        public USysCommonMethodsItem FindItem(string token, string property, string method, int index)
        {
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("Token", token);
            predicates.AddEquals("Property", property);
            predicates.AddEquals("Method", method);
            predicates.AddEquals("Index", index);
            return FindFirst(predicates);
        }
    }
}
