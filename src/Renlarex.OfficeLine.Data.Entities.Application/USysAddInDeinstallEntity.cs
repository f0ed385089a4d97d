using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	#region EntityItem class

	/// <summary>
	///  Represents a record of the collection USysAddInDeinstall.
	/// </summary>
	[Serializable]
	public class USysAddInDeinstallItem : EntityItem
	{
		#region Field IDs

		/// <summary>
		/// These strings are the column names used both for the record indexer and for query clause
		/// parameters, so renaming one breaks reads, writes and lookups alike.
		/// </summary>
		public const string AddInFieldID = "AddIn";
		public const string IDFieldID = "ID";
		public const string SQLFieldID = "SQL";
		public const string USysSignatureFieldID = "USysSignature";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		///  Initializes a new instance of the <tt>USysAddInDeinstallItem</tt> class.
		/// </summary>
		public USysAddInDeinstallItem() {}

		/// <summary>
		///  Initializes a new instance of the <tt>USysAddInDeinstallItem</tt> class.
		/// </summary>
		public USysAddInDeinstallItem(string addIn, int iD)
		{
			// The two values set here form the record key used by Fetch, Delete and FindItem.
			AddIn = addIn;
			ID = iD;
		}

		/// <summary>
		///  Initializes a new instance of the <tt>USysAddInDeinstallItem</tt> class by using an existing item.
		/// </summary>
		public USysAddInDeinstallItem(USysAddInDeinstallItem source)
		{
			// Clone copies the state of the source item into this new instance; the source itself
			// is left unchanged.
			Clone(source);
		}

		#endregion

		#region Public instance properties

		/// <summary>
		/// Gets or sets the AddIn attribute value of the record.
		/// </summary>
		public string AddIn
		{
			get { return GetString(AddInFieldID); }
			set { this[AddInFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the ID attribute value of the record.
		/// </summary>
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the SQL attribute value of the record.
		/// </summary>
		public string SQL
		{
			// The nullable getter can return null for an empty column, while SQLValue reads the
			// same column through GetString.
			get { return GetNullableString(SQLFieldID); }
			set { this[SQLFieldID] = value; }
		}

		/// <summary>
		/// Hidden from designers and data binding so that bound grids show only the nullable SQL
		/// property and not this duplicate view of the same column.
		/// </summary>
		[Browsable(false), HiddenForDataBinding]
		public string SQLValue { get { return GetString(SQLFieldID); } }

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
			// The timestamp is kept as raw bytes and hidden from binding; it is carried with the
			// record, not edited by users.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Overriden base class properties

		/// <summary>
		/// Reports the concrete item type so that base class code working on EntityItem can tell
		/// which record type it holds.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(USysAddInDeinstallItem); }
		}

		#endregion

		#region Static methods

		/// <summary>
		///  Creates a new instance of the <tt>USysAddInDeinstallItem</tt> class.
		/// </summary>
		/// <param name="adapter">The adapter for which context this instance of the <tt>USysAddInDeinstallItem</tt> class will be created.</param>
		/// <param name="addIn">Represents the <tt>AddIn</tt> attribute in the database.</param>
		/// <param name="iD">Represents the <tt>ID</tt> attribute in the database.</param>
		public static USysAddInDeinstallItem Create(IEntityAdapter adapter, string addIn, int iD)
		{
			// Only the key columns are set here; every other column stays unset until assigned,
			// and nothing is written until the adapter persists the item.
			USysAddInDeinstallItem item = new USysAddInDeinstallItem(addIn, iD);
			item.Adapter = adapter;

			return item;
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysAddInDeinstallItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="addIn">Represents the <tt>AddIn</tt> attribute in the database.</param>
		/// <param name="iD">Represents the <tt>ID</tt> attribute in the database.</param>
		/// <returns>An <tt>USysAddInDeinstallItem</tt> initialized with the record data.</returns>
		public static USysAddInDeinstallItem Fetch(IEntityAdapter adapter, string addIn, int iD)
		{
			// Defaults to reading committed data only.
			return Fetch(adapter, addIn, iD, false);
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysAddInDeinstallItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="addIn">Represents the <tt>AddIn</tt> attribute in the database.</param>
		/// <param name="iD">Represents the <tt>ID</tt> attribute in the database.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data is to be read.</param>
		/// <returns>An <tt>USysAddInDeinstallItem</tt> initialized with the record data.</returns>
		public static USysAddInDeinstallItem Fetch(IEntityAdapter adapter, string addIn, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key parts go into the clause, so the fetch matches at most the record with this
			// AddIn and ID pair.
			parameters.AddClauseParameter(AddInFieldID, addIn);
			parameters.AddClauseParameter(IDFieldID, iD);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieves a business object of document type <tt>USysAddInDeinstallItem</tt> that refers 
		/// to a specific record in the database.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="parameters">Represents the querying parameters.</param>
		/// <returns>An <tt>USysAddInDeinstallItem</tt> initialized with the record data.</returns>
		public static USysAddInDeinstallItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The result depends on the adapter implementation; callers should be ready for no
			// matching record.
			return adapter.Fetch<USysAddInDeinstallItem>(parameters);
		}

		/// <summary>
		/// Deletes the record with the specified keys.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="addIn">Represents the <tt>AddIn</tt> attribute in the database.</param>
		/// <param name="iD">Represents the <tt>ID</tt> attribute in the database.</param>
		public static bool Delete(IEntityAdapter adapter, string addIn, int iD)
		{
			// A key-only item is enough for deletion because the adapter matches on key columns;
			// no fetch happens first.
			USysAddInDeinstallItem item = new USysAddInDeinstallItem(addIn, iD);
			// Failure is reported as false instead of an exception, so a missing record and a
			// failed delete look the same to the caller.
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#region Overriden hook methods

		/// <summary>
		/// This record type has no child entities, so there is no constrained data to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {}

		#endregion
	}

	#endregion EntityItem class

	#region EntitySet class

	/// <summary>
	/// Represents a collection of records for the USysAddInDeinstall document type.
	/// </summary>
	[Serializable]
	public class USysAddInDeinstallSet : EntitySet<USysAddInDeinstallItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <tt>USysAddInDeinstallSet</tt> class.
		/// </summary>
		public USysAddInDeinstallSet() {}

		#endregion

		#region Public instance methods

		/// <summary>
		/// Find the item with the specified IDs.
		/// </summary>
		public USysAddInDeinstallItem FindItem(string addIn, int iD)
		{
			// The search runs over the items already loaded in this set, not over the database.
			PredicatePropertyCollection condition = new PredicatePropertyCollection();
			// These property names must match the item's AddIn and ID properties; a rename on the
			// item silently breaks this lookup.
			condition.AddEquals("AddIn", addIn);
			condition.AddEquals("ID", iD);

			// Returns the first match only; if the loaded set holds duplicates of a key, the rest
			// are ignored.
			return FindFirst(condition);
		}

		#endregion

		#region Overriden public methods

		public override Type EntityType
		{
			get { return typeof(USysAddInDeinstallItem); }
		}

		#endregion

		#region Static methods

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysAddInDeinstall document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <returns>An instance of the <tt>USysAddInDeinstallSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysAddInDeinstallSet Fetch(IEntityAdapter adapter)
		{
			// Loads every record of the table, since no clause parameters are added.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysAddInDeinstall document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="uncommittedSnapshot">Indicates whether uncommitted data is to be read.</param>
		/// <returns>An instance of the <tt>USysAddInDeinstallSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysAddInDeinstallSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// Without clause parameters the fetch returns the whole table as a snapshot.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieves a snapshot of a record collection for the USysAddInDeinstall document type.
		/// </summary>
		/// <param name="adapter">An instance of an adapter implementation of the <tt>IEntityAdapter</tt>
		/// interface that is visible for the current caller.</param>
		/// <param name="parameters">Represents the querying parameters.</param>
		/// <returns>An instance of the <tt>USysAddInDeinstallSet</tt> class containing a snapshot of the
		/// retrieved records.</returns>
		public static USysAddInDeinstallSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysAddInDeinstallSet>(parameters);
		}

		#endregion
	}

	#endregion EntitySet class
}
