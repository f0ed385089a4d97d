using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	#region EntityItem class

	/// <summary>
	///  Represents a record of the collection USysClassFilter.
	/// </summary>
	[Serializable]
	public class USysClassFilterItem : EntityItem
	{
		#region Field IDs

		/// <summary>
		/// Column "Class" is exposed as ClassValue; queries and FindItem use "Class".
		/// </summary>
		public const string ClassValueFieldID = "Class";
		public const string IndexFieldID = "Index";
		public const string DescriptionFieldID = "Description";
		public const string FieldFieldID = "Field";
		public const string FilterTypeFieldID = "FilterType";
		public const string RowSourceFieldID = "RowSource";
		public const string SearchClassFieldID = "SearchClass";
		public const string USysSignatureFieldID = "USysSignature";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		///  Initializes a new instance of the <tt>USysClassFilterItem</tt> class.
		/// </summary>
		public USysClassFilterItem() {}

		/// <summary>
		///  Initializes a new instance of the <tt>USysClassFilterItem</tt> class.
		/// </summary>
		public USysClassFilterItem(string classValue, int index)
		{
			// Class and Index together form the record key; Index is part of the key, not a
			// position in the set.
			ClassValue = classValue;
			Index = index;
		}

		/// <summary>
		///  Initializes a new instance of the <tt>USysClassFilterItem</tt> class by using an existing item.
		/// </summary>
		public USysClassFilterItem(USysClassFilterItem source)
		{
			Clone(source);
		}

		#endregion

		#region Public instance properties

		/// <summary>
		/// Gets or sets the Class attribute value of the record.
		/// </summary>
		public string ClassValue
		{
			get { return GetString(ClassValueFieldID); }
			set { this[ClassValueFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Index attribute value of the record.
		/// </summary>
		public int Index
		{
			get { return GetInt32(IndexFieldID); }
			set { this[IndexFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the Description attribute value of the record.
		/// </summary>
		public string Description
		{
			get { return GetNullableString(DescriptionFieldID); }
			set { this[DescriptionFieldID] = value; }
		}

		[HiddenForDataBinding, Browsable(false)]
		public string DescriptionValue { get { return GetString(DescriptionFieldID); } }

		/// <summary>
		/// Gets or sets the Field attribute value of the record.
		/// </summary>
		public string Field
		{
			// Field may be null; FieldValue reads the same column through GetString.
			get { return GetNullableString(FieldFieldID); }
			set { this[FieldFieldID] = value; }
		}

		[Browsable(false), HiddenForDataBinding]
		public string FieldValue { get { return GetString(FieldFieldID); } }

		/// <summary>
		/// Gets or sets the FilterType attribute value of the record.
		/// </summary>
		public short? FilterType
		{
			// Unlike the boolean flags elsewhere, FilterType keeps null distinct from zero;
			// FilterTypeValue reads the column through GetInt16 for callers that need a plain
			// short.
			get { return GetNullableInt16(FilterTypeFieldID); }
			set { this[FilterTypeFieldID] = value; }
		}

		[Browsable(false), HiddenForDataBinding]
		public short FilterTypeValue { get { return GetInt16(FilterTypeFieldID); } }

		/// <summary>
		/// Gets or sets the RowSource attribute value of the record.
		/// </summary>
		public string RowSource
		{
			// RowSource and SearchClass may be null; their hidden Value properties read the same
			// columns through GetString.
			get { return GetNullableString(RowSourceFieldID); }
			set { this[RowSourceFieldID] = value; }
		}

		[Browsable(false), HiddenForDataBinding]
		public string RowSourceValue { get { return GetString(RowSourceFieldID); } }

		/// <summary>
		/// Gets or sets the SearchClass attribute value of the record.
		/// </summary>
		public string SearchClass
		{
			get { return GetNullableString(SearchClassFieldID); }
			set { this[SearchClassFieldID] = value; }
		}

		[Browsable(false), HiddenForDataBinding]
		public string SearchClassValue { get { return GetString(SearchClassFieldID); } }

		/// <summary>
		/// Gets or sets the USysSignature attribute value of the record.
		/// </summary>
		public string USysSignature
		{
			get { return GetNullableString(USysSignatureFieldID); }
			set { this[USysSignatureFieldID] = value; }
		}

		[Browsable(false), HiddenForDataBinding]
		public string USysSignatureValue { get { return GetString(USysSignatureFieldID); } }

		/// <summary>
		/// Gets or sets the Timestamp attribute value of the record.
		/// </summary>
		[Browsable(false), HiddenForDataBinding]
		public byte[] Timestamp
		{
			// Row version bytes; hidden from data binding.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Overriden base class properties

		public override Type EntityType
		{
			get { return typeof(USysClassFilterItem); }
		}

		#endregion

		#region Static methods

		/// <summary>
		///  Creates a new instance of the <tt>USysClassFilterItem</tt> class.
		/// </summary>
		/// <param name="adapter">The adapter for which context this instance of the <tt>USysClassFilterItem</tt> class will be created.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="index">Represents the <tt>Index</tt> attribute in the database.</param>
		public static USysClassFilterItem Create(IEntityAdapter adapter, string classValue, int index)
		{
			// Only the key columns are set; FilterType stays unset until assigned.
			USysClassFilterItem item = new USysClassFilterItem(classValue, index);
			item.Adapter = adapter;

			return item;
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysClassFilterItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="index">Represents the <tt>Index</tt> attribute in the database.</param>
		/// <returns>An <tt>USysClassFilterItem</tt> initialized with the record data.</returns>
		public static USysClassFilterItem Fetch(IEntityAdapter adapter, string classValue, int index)
		{
			// Defaults to committed data only.
			return Fetch(adapter, classValue, index, false);
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysClassFilterItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="index">Represents the <tt>Index</tt> attribute in the database.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data is to be read.</param>
		/// <returns>An <tt>USysClassFilterItem</tt> initialized with the record data.</returns>
		public static USysClassFilterItem Fetch(IEntityAdapter adapter, string classValue, int index, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clause uses the column name "Class" together with Index to find at most one
			// record.
			parameters.AddClauseParameter(ClassValueFieldID, classValue);
			parameters.AddClauseParameter(IndexFieldID, index);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysClassFilterItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="parameters">Represents the querying parameters.</param>
		/// <returns>An <tt>USysClassFilterItem</tt> initialized with the record data.</returns>
		public static USysClassFilterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whether a missing record yields null or throws depends on the adapter.
			return adapter.Fetch<USysClassFilterItem>(parameters);
		}

		/// <summary>
		/// Deletes the record with the specified keys.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="index">Represents the <tt>Index</tt> attribute in the database.</param>
		public static bool Delete(IEntityAdapter adapter, string classValue, int index)
		{
			// Deletes by key without a prior fetch; false means the delete did not succeed.
			USysClassFilterItem item = new USysClassFilterItem(classValue, index);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#region Overriden hook methods

		/// <summary>
		/// No child entities, so the hook does nothing.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {}

		#endregion
	}

	#endregion EntityItem class

	#region EntitySet class

	/// <summary>
	/// Represents a collection of records for the USysClassFilter document type.
	/// </summary>
	[Serializable]
	public class USysClassFilterSet : EntitySet<USysClassFilterItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <tt>USysClassFilterSet</tt> class.
		/// </summary>
		public USysClassFilterSet() {}

		#endregion

		#region Public instance methods

		/// <summary>
		/// Find the item with the specified IDs.
		/// </summary>
		public USysClassFilterItem FindItem(string classValue, int index)
		{
			PredicatePropertyCollection condition = new PredicatePropertyCollection();
			// Matches on the column name "Class" and the integer Index within the loaded items
			// only.
			condition.AddEquals("Class", classValue);
			condition.AddEquals("Index", index);

			// Returns the first match; duplicates in the loaded set are ignored.
			return FindFirst(condition);
		}

		#endregion

		#region Overriden public methods

		public override Type EntityType
		{
			get { return typeof(USysClassFilterItem); }
		}

		#endregion

		#region Static methods

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysClassFilter document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <returns>An instance of the <tt>USysClassFilterSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysClassFilterSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysClassFilter document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data is to be read.</param>
		/// <returns>An instance of the <tt>USysClassFilterSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysClassFilterSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameters, so the whole table is loaded.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysClassFilter document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="parameters">Represents the querying parameters.</param>
		/// <returns>An instance of the <tt>USysClassFilterSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysClassFilterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysClassFilterSet>(parameters);
		}

		#endregion
	}

	#endregion EntitySet class
}
