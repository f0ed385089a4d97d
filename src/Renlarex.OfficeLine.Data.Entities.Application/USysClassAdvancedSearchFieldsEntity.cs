using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	#region EntityItem class

	/// <summary>
	///  Represents a record of the collection USysClassAdvancedSearchFields.
	/// </summary>
	[Serializable]
	public class USysClassAdvancedSearchFieldsItem : EntityItem
	{
		#region Field IDs

		/// <summary>
		/// Column "Class" is exposed as ClassValue; queries and in-memory searches must use
		/// "Class".
		/// </summary>
		public const string ClassValueFieldID = "Class";
		public const string FieldNameFieldID = "FieldName";
		public const string DescriptionFieldID = "Description";
		public const string DomainFieldID = "Domain";
		public const string LocatorFieldID = "Locator";
		public const string IsSubSelectFieldID = "IsSubSelect";
		public const string QueryFieldID = "Query";
		/// <summary>
		/// "Default" is a column name here; the matching property is also called Default.
		/// </summary>
		public const string DefaultFieldID = "Default";
		public const string USysSignatureFieldID = "USysSignature";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		///  Initializes a new instance of the <tt>USysClassAdvancedSearchFieldsItem</tt> class.
		/// </summary>
		public USysClassAdvancedSearchFieldsItem() {}

		/// <summary>
		///  Initializes a new instance of the <tt>USysClassAdvancedSearchFieldsItem</tt> class.
		/// </summary>
		public USysClassAdvancedSearchFieldsItem(string classValue, string fieldName)
		{
			// Class and FieldName together form the record key.
			ClassValue = classValue;
			FieldName = fieldName;
		}

		/// <summary>
		///  Initializes a new instance of the <tt>USysClassAdvancedSearchFieldsItem</tt> class by using an existing item.
		/// </summary>
		public USysClassAdvancedSearchFieldsItem(USysClassAdvancedSearchFieldsItem source)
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
		/// Gets or sets the FieldName attribute value of the record.
		/// </summary>
		public string FieldName
		{
			get { return GetString(FieldNameFieldID); }
			set { this[FieldNameFieldID] = value; }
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
		/// Gets or sets the Domain attribute value of the record.
		/// </summary>
		public string Domain
		{
			// Domain and Locator may be null; the hidden Value properties read the same columns
			// through GetString.
			get { return GetNullableString(DomainFieldID); }
			set { this[DomainFieldID] = value; }
		}

		[Browsable(false), HiddenForDataBinding]
		public string DomainValue { get { return GetString(DomainFieldID); } }

		/// <summary>
		/// Gets or sets the Locator attribute value of the record.
		/// </summary>
		public string Locator
		{
			get { return GetNullableString(LocatorFieldID); }
			set { this[LocatorFieldID] = value; }
		}

		[Browsable(false), HiddenForDataBinding]
		public string LocatorValue { get { return GetString(LocatorFieldID); } }

		/// <summary>
		/// Gets or sets the IsSubSelect attribute value of the record.
		/// </summary>
		public bool IsSubSelect
		{
			// Stored as a 16-bit integer; any nonzero value reads as true.
			get { return Convert.ToBoolean(GetInt16(IsSubSelectFieldID)); }
			set
			{
				// True is stored as -1 and false as 0, matching IsMasterDomain and Default.
				if (value)
					this[IsSubSelectFieldID] = (short)-1;
				else
					this[IsSubSelectFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Gets or sets the Query attribute value of the record.
		/// </summary>
		public string Query
		{
			get { return GetNullableString(QueryFieldID); }
			set { this[QueryFieldID] = value; }
		}

		[HiddenForDataBinding, Browsable(false)]
		public string QueryValue { get { return GetString(QueryFieldID); } }

		/// <summary>
		/// Gets or sets the Default attribute value of the record.
		/// </summary>
		public bool Default
		{
			// Same encoding as IsSubSelect: nonzero reads as true, and writes store -1 or 0.
			get { return Convert.ToBoolean(GetInt16(DefaultFieldID)); }
			set
			{
				if (value)
					this[DefaultFieldID] = (short)-1;
				else
					this[DefaultFieldID] = (short)0;
			}
		}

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
		[HiddenForDataBinding, Browsable(false)]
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
			get { return typeof(USysClassAdvancedSearchFieldsItem); }
		}

		#endregion

		#region Static methods

		/// <summary>
		///  Creates a new instance of the <tt>USysClassAdvancedSearchFieldsItem</tt> class.
		/// </summary>
		/// <param name="adapter">The adapter for which context this instance of the <tt>USysClassAdvancedSearchFieldsItem</tt> class will be created.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="fieldName">Represents the <tt>FieldName</tt> attribute in the database.</param>
		public static USysClassAdvancedSearchFieldsItem Create(IEntityAdapter adapter, string classValue, string fieldName)
		{
			// Only the key columns are set; the flags read as false until they are assigned.
			USysClassAdvancedSearchFieldsItem item = new USysClassAdvancedSearchFieldsItem(classValue, fieldName);
			item.Adapter = adapter;

			return item;
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysClassAdvancedSearchFieldsItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="fieldName">Represents the <tt>FieldName</tt> attribute in the database.</param>
		/// <returns>An <tt>USysClassAdvancedSearchFieldsItem</tt> initialized with the record data.</returns>
		public static USysClassAdvancedSearchFieldsItem Fetch(IEntityAdapter adapter, string classValue, string fieldName)
		{
			// Defaults to committed data only.
			return Fetch(adapter, classValue, fieldName, false);
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysClassAdvancedSearchFieldsItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="fieldName">Represents the <tt>FieldName</tt> attribute in the database.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data is to be read.</param>
		/// <returns>An <tt>USysClassAdvancedSearchFieldsItem</tt> initialized with the record data.</returns>
		public static USysClassAdvancedSearchFieldsItem Fetch(IEntityAdapter adapter, string classValue, string fieldName, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key parts are added, so at most one record with this Class and FieldName pair
			// matches.
			parameters.AddClauseParameter(ClassValueFieldID, classValue);
			parameters.AddClauseParameter(FieldNameFieldID, fieldName);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysClassAdvancedSearchFieldsItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="parameters">Represents the querying parameters.</param>
		/// <returns>An <tt>USysClassAdvancedSearchFieldsItem</tt> initialized with the record data.</returns>
		public static USysClassAdvancedSearchFieldsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whether a missing record yields null or throws depends on the adapter.
			return adapter.Fetch<USysClassAdvancedSearchFieldsItem>(parameters);
		}

		/// <summary>
		/// Deletes the record with the specified keys.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="fieldName">Represents the <tt>FieldName</tt> attribute in the database.</param>
		public static bool Delete(IEntityAdapter adapter, string classValue, string fieldName)
		{
			// Deletes by key without a prior fetch; a failure is returned as false.
			USysClassAdvancedSearchFieldsItem item = new USysClassAdvancedSearchFieldsItem(classValue, fieldName);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#region Overriden hook methods

		/// <summary>
		/// No child entities, so there is nothing to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {}

		#endregion
	}

	#endregion EntityItem class

	#region EntitySet class

	/// <summary>
	/// Represents a collection of records for the USysClassAdvancedSearchFields document type.
	/// </summary>
	[Serializable]
	public class USysClassAdvancedSearchFieldsSet : EntitySet<USysClassAdvancedSearchFieldsItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <tt>USysClassAdvancedSearchFieldsSet</tt> class.
		/// </summary>
		public USysClassAdvancedSearchFieldsSet() {}

		#endregion

		#region Public instance methods

		/// <summary>
		/// Find the item with the specified IDs.
		/// </summary>
		public USysClassAdvancedSearchFieldsItem FindItem(string classValue, string fieldName)
		{
			PredicatePropertyCollection condition = new PredicatePropertyCollection();
			// The string keys must match the item's column names; "Class" maps to ClassValue.
			condition.AddEquals("Class", classValue);
			condition.AddEquals("FieldName", fieldName);

			// Only already loaded items are searched, and the first match is returned.
			return FindFirst(condition);
		}

		#endregion

		#region Overriden public methods

		public override Type EntityType
		{
			get { return typeof(USysClassAdvancedSearchFieldsItem); }
		}

		#endregion

		#region Static methods

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysClassAdvancedSearchFields document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <returns>An instance of the <tt>USysClassAdvancedSearchFieldsSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysClassAdvancedSearchFieldsSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysClassAdvancedSearchFields document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data is to be read.</param>
		/// <returns>An instance of the <tt>USysClassAdvancedSearchFieldsSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysClassAdvancedSearchFieldsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameters, so every row is loaded.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysClassAdvancedSearchFields document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="parameters">Represents the querying parameters.</param>
		/// <returns>An instance of the <tt>USysClassAdvancedSearchFieldsSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysClassAdvancedSearchFieldsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysClassAdvancedSearchFieldsSet>(parameters);
		}

		#endregion
	}

	#endregion EntitySet class
}
