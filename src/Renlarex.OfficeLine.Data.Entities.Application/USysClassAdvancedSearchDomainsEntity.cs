using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	#region EntityItem class

	/// <summary>
	///  Represents a record of the collection USysClassAdvancedSearchDomains.
	/// </summary>
	[Serializable]
	public class USysClassAdvancedSearchDomainsItem : EntityItem
	{
		#region Field IDs

		/// <summary>
		/// The constant is named ClassValue but the column is "Class"; the property is ClassValue
		/// as well, while queries use "Class".
		/// </summary>
		public const string ClassValueFieldID = "Class";
		public const string DomainNameFieldID = "DomainName";
		public const string DomainDescriptionFieldID = "DomainDescription";
		public const string IsMasterDomainFieldID = "IsMasterDomain";
		public const string DomainTableFieldID = "DomainTable";
		public const string QueryFieldID = "Query";
		public const string USysSignatureFieldID = "USysSignature";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		///  Initializes a new instance of the <tt>USysClassAdvancedSearchDomainsItem</tt> class.
		/// </summary>
		public USysClassAdvancedSearchDomainsItem() {}

		/// <summary>
		///  Initializes a new instance of the <tt>USysClassAdvancedSearchDomainsItem</tt> class.
		/// </summary>
		public USysClassAdvancedSearchDomainsItem(string classValue, string domainName)
		{
			// Class and DomainName together form the record key.
			ClassValue = classValue;
			DomainName = domainName;
		}

		/// <summary>
		///  Initializes a new instance of the <tt>USysClassAdvancedSearchDomainsItem</tt> class by using an existing item.
		/// </summary>
		public USysClassAdvancedSearchDomainsItem(USysClassAdvancedSearchDomainsItem source)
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
		/// Gets or sets the DomainName attribute value of the record.
		/// </summary>
		public string DomainName
		{
			get { return GetString(DomainNameFieldID); }
			set { this[DomainNameFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the DomainDescription attribute value of the record.
		/// </summary>
		public string DomainDescription
		{
			// Returns null for an empty column; DomainDescriptionValue reads the same column
			// through GetString for callers that expect a non-nullable form.
			get { return GetNullableString(DomainDescriptionFieldID); }
			set { this[DomainDescriptionFieldID] = value; }
		}

		[HiddenForDataBinding, Browsable(false)]
		public string DomainDescriptionValue { get { return GetString(DomainDescriptionFieldID); } }

		/// <summary>
		/// Gets or sets the IsMasterDomain attribute value of the record.
		/// </summary>
		public bool IsMasterDomain
		{
			// The column is stored as a 16-bit integer; any nonzero value, including -1, reads as
			// true.
			get { return Convert.ToBoolean(GetInt16(IsMasterDomainFieldID)); }
			set
			{
				// True is written as -1 and false as 0, so a value read as true and written back
				// comes out as -1, for example 1 becomes -1.
				if (value)
					this[IsMasterDomainFieldID] = (short)-1;
				else
					this[IsMasterDomainFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Gets or sets the DomainTable attribute value of the record.
		/// </summary>
		public string DomainTable
		{
			// DomainTable and Query may be null; the hidden Value properties read the same columns
			// through GetString.
			get { return GetNullableString(DomainTableFieldID); }
			set { this[DomainTableFieldID] = value; }
		}

		[Browsable(false), HiddenForDataBinding]
		public string DomainTableValue { get { return GetString(DomainTableFieldID); } }

		/// <summary>
		/// Gets or sets the Query attribute value of the record.
		/// </summary>
		public string Query
		{
			get { return GetNullableString(QueryFieldID); }
			set { this[QueryFieldID] = value; }
		}

		[Browsable(false), HiddenForDataBinding]
		public string QueryValue { get { return GetString(QueryFieldID); } }

		/// <summary>
		/// Gets or sets the USysSignature attribute value of the record.
		/// </summary>
		public string USysSignature
		{
			get { return GetNullableString(USysSignatureFieldID); }
			set { this[USysSignatureFieldID] = value; }
		}

		[HiddenForDataBinding, Browsable(false)]
		public string USysSignatureValue { get { return GetString(USysSignatureFieldID); } }

		/// <summary>
		/// Gets or sets the Timestamp attribute value of the record.
		/// </summary>
		[Browsable(false), HiddenForDataBinding]
		public byte[] Timestamp
		{
			// Raw bytes for the row version; hidden from data binding.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Overriden base class properties

		public override Type EntityType
		{
			get { return typeof(USysClassAdvancedSearchDomainsItem); }
		}

		#endregion

		#region Static methods

		/// <summary>
		///  Creates a new instance of the <tt>USysClassAdvancedSearchDomainsItem</tt> class.
		/// </summary>
		/// <param name="adapter">The adapter for which context this instance of the <tt>USysClassAdvancedSearchDomainsItem</tt> class will be created.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="domainName">Represents the <tt>DomainName</tt> attribute in the database.</param>
		public static USysClassAdvancedSearchDomainsItem Create(IEntityAdapter adapter, string classValue, string domainName)
		{
			// Only the key columns are set; the adapter is attached so the item can later be saved
			// in its context.
			USysClassAdvancedSearchDomainsItem item = new USysClassAdvancedSearchDomainsItem(classValue, domainName);
			item.Adapter = adapter;

			return item;
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysClassAdvancedSearchDomainsItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="domainName">Represents the <tt>DomainName</tt> attribute in the database.</param>
		/// <returns>An <tt>USysClassAdvancedSearchDomainsItem</tt> initialized with the record data.</returns>
		public static USysClassAdvancedSearchDomainsItem Fetch(IEntityAdapter adapter, string classValue, string domainName)
		{
			// Defaults to committed data only.
			return Fetch(adapter, classValue, domainName, false);
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysClassAdvancedSearchDomainsItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="domainName">Represents the <tt>DomainName</tt> attribute in the database.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data is to be read.</param>
		/// <returns>An <tt>USysClassAdvancedSearchDomainsItem</tt> initialized with the record data.</returns>
		public static USysClassAdvancedSearchDomainsItem Fetch(IEntityAdapter adapter, string classValue, string domainName, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clause uses the column name "Class", not the property name ClassValue.
			parameters.AddClauseParameter(ClassValueFieldID, classValue);
			parameters.AddClauseParameter(DomainNameFieldID, domainName);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysClassAdvancedSearchDomainsItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="parameters">Represents the querying parameters.</param>
		/// <returns>An <tt>USysClassAdvancedSearchDomainsItem</tt> initialized with the record data.</returns>
		public static USysClassAdvancedSearchDomainsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whether a missing record yields null or throws depends on the adapter.
			return adapter.Fetch<USysClassAdvancedSearchDomainsItem>(parameters);
		}

		/// <summary>
		/// Deletes the record with the specified keys.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="classValue">Represents the <tt>Class</tt> attribute in the database.</param>
		/// <param name="domainName">Represents the <tt>DomainName</tt> attribute in the database.</param>
		public static bool Delete(IEntityAdapter adapter, string classValue, string domainName)
		{
			// Deletes by key without loading the record first; the result reports success only,
			// with no reason for a failure.
			USysClassAdvancedSearchDomainsItem item = new USysClassAdvancedSearchDomainsItem(classValue, domainName);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#region Overriden hook methods

		/// <summary>
		/// No child entities exist for this record type, so the hook does nothing.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {}

		#endregion
	}

	#endregion EntityItem class

	#region EntitySet class

	/// <summary>
	/// Represents a collection of records for the USysClassAdvancedSearchDomains document type.
	/// </summary>
	[Serializable]
	public class USysClassAdvancedSearchDomainsSet : EntitySet<USysClassAdvancedSearchDomainsItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <tt>USysClassAdvancedSearchDomainsSet</tt> class.
		/// </summary>
		public USysClassAdvancedSearchDomainsSet() {}

		#endregion

		#region Public instance methods

		/// <summary>
		/// Find the item with the specified IDs.
		/// </summary>
		public USysClassAdvancedSearchDomainsItem FindItem(string classValue, string domainName)
		{
			PredicatePropertyCollection condition = new PredicatePropertyCollection();
			// The predicate uses the column name "Class"; a change on either side breaks this
			// in-memory search.
			condition.AddEquals("Class", classValue);
			condition.AddEquals("DomainName", domainName);

			// Searches only items already loaded in this set and returns the first match.
			return FindFirst(condition);
		}

		#endregion

		#region Overriden public methods

		public override Type EntityType
		{
			get { return typeof(USysClassAdvancedSearchDomainsItem); }
		}

		#endregion

		#region Static methods

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysClassAdvancedSearchDomains document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <returns>An instance of the <tt>USysClassAdvancedSearchDomainsSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysClassAdvancedSearchDomainsSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysClassAdvancedSearchDomains document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data is to be read.</param>
		/// <returns>An instance of the <tt>USysClassAdvancedSearchDomainsSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysClassAdvancedSearchDomainsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameters, so the whole table is fetched.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysClassAdvancedSearchDomains document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="parameters">Represents the querying parameters.</param>
		/// <returns>An instance of the <tt>USysClassAdvancedSearchDomainsSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysClassAdvancedSearchDomainsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysClassAdvancedSearchDomainsSet>(parameters);
		}

		#endregion
	}

	#endregion EntitySet class
}
