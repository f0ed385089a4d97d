/*
 * Maps one row of a tree-entry table, keyed by Class and an int Index, onto typed properties, and
 * adds USysClassTreeSet for loading many rows. Properties read and write through the base indexer
 * using the column-name constants. Most non-key columns come in pairs: a settable nullable
 * property plus a read-only hidden *Value twin on the same column. Create, Fetch and Delete take
 * an IEntityAdapter. Key-based Fetch calls build a QueryParameterList from Class and Index and end
 * in adapter.Fetch, while Delete sends a key-only item to TryDelete.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
    [Serializable()]
    public class USysClassTreeItem : EntityItem
    {
        /// <summary>
        /// The accessors, the Fetch clause parameters and the set's FindItem literals all rely on
        /// these names. ClassValue and ParentValue are stored as Class and Parent.
        /// </summary>
        public const string ClassValueFieldID = "Class";
        public const string IndexFieldID = "Index";
        public const string ParentValueFieldID = "Parent";
        public const string IndentFieldID = "Indent";
        public const string CaptionFieldID = "Caption";
        public const string SourceFieldID = "Source";
        public const string WhereClauseFieldID = "WhereClause";
        public const string DefaultClauseFieldID = "DefaultClause";
        public const string ItemSourceFieldID = "ItemSource";
        public const string ItemClauseFieldID = "ItemClause";
        public const string CountryFieldID = "Country";
        public const string OptionFieldID = "Option";
        public const string USysSignatureFieldID = "USysSignature";
        public const string TimestampFieldID = "Timestamp";
        
        public USysClassTreeItem() { }
        /// <summary>
        /// Only the two key columns are assigned, enough for Create and Delete to address a row.
        /// </summary>
        public USysClassTreeItem(string classValue, int index)
        {
			ClassValue = classValue;
			Index = index;
        }
        /// <summary>
        /// Fills this item from source through the base Clone call.
        /// </summary>
        public USysClassTreeItem(USysClassTreeItem source)
        {
            base.Clone(source); 
        }

        public string ClassValue
        {
            get { return GetString(ClassValueFieldID); }
            set { this[ClassValueFieldID] = value;}
        }

        /// <summary>
        /// The key Index is an int here, unlike the short Index of USysClassMenuItem.
        /// </summary>
        public int Index
        {
            get { return GetInt32(IndexFieldID); }
            set { this[IndexFieldID] = value;}
        }

        /// <summary>
        /// Parent is held as a nullable int, matching this class's int Index. ParentValueValue
        /// reads the same column through GetInt32.
        /// </summary>
        public System.Nullable<int> ParentValue
        {
            get { return GetNullableInt32(ParentValueFieldID); }
            set { this[ParentValueFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public int ParentValueValue
        {
            get { return GetInt32(ParentValueFieldID); }
        }

        /// <summary>
        /// Indent is a nullable short. IndentValue below reads it through GetInt16, whose result
        /// for an empty column comes from the base class.
        /// </summary>
        public System.Nullable<short> Indent
        {
            get { return GetNullableInt16(IndentFieldID); }
            set { this[IndentFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public short IndentValue
        {
            get { return GetInt16(IndentFieldID); }
        }

        /// <summary>
        /// The nullable/hidden pair pattern for text starts here: GetNullableString on the settable
        /// property and GetString on the *Value twin. It repeats for Source, the three clause
        /// columns, ItemSource and USysSignature.
        /// </summary>
        public string Caption
        {
            get { return GetNullableString(CaptionFieldID); }
            set { this[CaptionFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string CaptionValue
        {
            get { return GetString(CaptionFieldID); }
        }

        public string Source
        {
            get { return GetNullableString(SourceFieldID); }
            set { this[SourceFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string SourceValue
        {
            get { return GetString(SourceFieldID); }
        }

        /// <summary>
        /// The text is stored and returned as given; nothing in this class parses or checks it.
        /// </summary>
        public string WhereClause
        {
            get { return GetNullableString(WhereClauseFieldID); }
            set { this[WhereClauseFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string WhereClauseValue
        {
            get { return GetString(WhereClauseFieldID); }
        }

        public string DefaultClause
        {
            get { return GetNullableString(DefaultClauseFieldID); }
            set { this[DefaultClauseFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string DefaultClauseValue
        {
            get { return GetString(DefaultClauseFieldID); }
        }

        public string ItemSource
        {
            get { return GetNullableString(ItemSourceFieldID); }
            set { this[ItemSourceFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string ItemSourceValue
        {
            get { return GetString(ItemSourceFieldID); }
        }

        public string ItemClause
        {
            get { return GetNullableString(ItemClauseFieldID); }
            set { this[ItemClauseFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public string ItemClauseValue
        {
            get { return GetString(ItemClauseFieldID); }
        }

        /// <summary>
        /// Country is a nullable short, as in the menu entity.
        /// </summary>
        public System.Nullable<short> Country
        {
            get { return GetNullableInt16(CountryFieldID); }
            set { this[CountryFieldID] = value;}
        }

	    [Browsable(false), HiddenForDataBinding]
        public short CountryValue
        {
            get { return GetInt16(CountryFieldID); }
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

        public override Type EntityType { get { return typeof(USysClassTreeItem); } }

        /// <summary>
        /// Attaches the adapter to a key-only item. Nothing is fetched or deleted here.
        /// </summary>
        public static USysClassTreeItem Create(IEntityAdapter adapter, string classValue, int index)
        {
            USysClassTreeItem entityItem = new USysClassTreeItem(classValue, index);
            entityItem.Adapter = adapter;
            return entityItem;
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false.
        /// </summary>
        public static USysClassTreeItem Fetch(IEntityAdapter adapter, string classValue, int index)
        {
            return Fetch(adapter, classValue, index, false);
        }

        /// <summary>
        /// For example, classValue "B" with index 7 yields clause parameters Class = "B" and Index
        /// = 7 (as an int), plus the snapshot flag.
        /// </summary>
        public static USysClassTreeItem Fetch(IEntityAdapter adapter, string classValue, int index, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(ClassValueFieldID, classValue);
            parameters.AddClauseParameter(IndexFieldID, index);
            return Fetch(adapter, parameters);
        }

        public static USysClassTreeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysClassTreeItem>(parameters);
        }

        /// <summary>
        /// A fresh key-only item goes to TryDelete without a prior fetch. Only the result's
        /// IsSucceeded flag reaches the caller.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string classValue, int index)
        {
            USysClassTreeItem entityItem = new USysClassTreeItem(classValue, index);
            return adapter.TryDelete(entityItem).IsSucceeded;
        }
 
        /// <summary>
        /// The empty override means no constrained data is updated for a child entity.
        /// </summary>
        protected override void UpdateConstrainedData (IEntityItem childEntity) { }
    }
    
    /// <summary>
    /// The parameterless Fetch overloads add no clause parameters, so they do not filter by key.
    /// </summary>
    [Serializable()]
    public class USysClassTreeSet : EntitySet<USysClassTreeItem>
    {
        public USysClassTreeSet() { }

        public override Type EntityType { get { return typeof(USysClassTreeItem); } }

        public static USysClassTreeSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }


        public static USysClassTreeSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }


        public static USysClassTreeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysClassTreeSet>(parameters);
        }

        /// <summary>
        /// Both literals must match ClassValueFieldID and IndexFieldID. The int index is compared
        /// as given.
        /// </summary>
        public USysClassTreeItem FindItem(string classValue, int index)
        {
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("Class", classValue);
            predicates.AddEquals("Index", index);
            return FindFirst(predicates);
        }
    }
}
