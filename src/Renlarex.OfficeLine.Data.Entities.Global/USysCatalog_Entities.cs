using System;
using System.ComponentModel;
using System.Data;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
	/// <summary>
	/// Entity item for Global_USysCatalog
	/// </summary>
	[Serializable]
	public class USysCatalogItem : EntityItem
	{
		/// <summary>
		/// Field identifier for Table
		/// </summary>
		public const string TableFieldID = "Table";
		/// <summary>
		/// Field identifier for Revision
		/// </summary>
		public const string RevisionFieldID = "Revision";
		/// <summary>
		/// Field identifier for Timestamp
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
	
		/// <summary>
		/// Initialize a new instance
		/// </summary>
		public USysCatalogItem() : base() {}
		
		/// <summary>
		/// Initialize a new instance
		/// </summary>
		/// <param name="table">initial value for Table.</param>
		public USysCatalogItem(string table) : base()
		{
			// Table alone is the key of this record, so Fetch, Delete and FindItem all address
			// rows by this one value.
			Table = table;
		}
		
		/// <summary>
		/// Initialize a new instance
		/// </summary>
		/// <param name="source">Item to clone</param>
		public USysCatalogItem(USysCatalogItem source) : base()
		{
			// Copies field values from the source through the base class rather than sharing the
			// instance.
			Clone(source);
		}
		
		/// <summary>
		/// Gets or sets the value of the Table field.
		/// </summary>
		public string Table
		{
			get { return base.GetString(TableFieldID); }
			set { this[TableFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the value of the Revision field.
		/// </summary>
		public Int16? Revision
		{
			// Revision is a 16-bit number that may be absent; this returns null in that case,
			// while RevisionValue returns the default instead.
			get { return base.GetNullableInt16(RevisionFieldID); }
			set { this[RevisionFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the underlying value of the Revision field, or the system default value if null.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 RevisionValue
		{
			// For a missing revision this yields the base class default rather than null, so a
			// table with no stored revision cannot be told apart from one whose revision equals
			// that default.
			get { return base.GetInt16(RevisionFieldID); }
		}
		
		/// <summary>
		/// Gets or sets the value of the Timestamp field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
			
		/// <summary>
		/// Retrieves the System.Type of this entity
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(USysCatalogItem); }
		}

		#region Static methods

		/// <summary>
		/// Create a new item instance for an entity
		/// </summary>
		/// <param name="adapter">The adapter instance to attach to the new item.</param>
		/// <param name="table">The Table to assign.</param>
		/// <returns>A new item instance associated with the adapter.</returns>
		public static USysCatalogItem Create(IEntityAdapter adapter, string table)
		{
			// Only the key is set here; Revision and Timestamp stay unset until assigned or
			// loaded.
			USysCatalogItem item = new USysCatalogItem(table);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetch an item instance from the data source
		/// </summary>
		/// <param name="adapter">The adapter to use for the operation.</param>
		/// <param name="table">The Table.</param>
		/// <returns>A new item instance associated with the adapter, or null on failure.</returns>
		public static USysCatalogItem Fetch(IEntityAdapter adapter, string table)
		{
			// Defaults to a committed read; the overload below can allow uncommitted data.
			return Fetch(adapter, table, false);
		}

		/// <summary>
		/// Fetch an item instance from the data source
		/// </summary>
		/// <param name="adapter">The adapter to use for the operation.</param>
		/// <param name="table">The Table.</param>
		/// <param name="uncommittedSnapshot">Value to indicate whether to use uncommited operations.</param>
		/// <returns>A new item instance associated with the adapter, or null on failure.</returns>
		public static USysCatalogItem Fetch(IEntityAdapter adapter, string table, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// A single equality clause on Table selects at most one row; the result is null when
			// nothing matches or the adapter fails.
			parameters.AddClauseParameter(USysCatalogItem.TableFieldID, table);
			
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches a data item from the data source
		/// </summary>
		/// <param name="adapter">The adapter to use for the request.</param>
		/// <param name="parameters">The parameters for the request.</param>
		/// <returns>A new item instance capable of fetching the item from the data source, or null on error.</returns>
		public static USysCatalogItem Fetch(
			IEntityAdapter adapter,
			QueryParameterList parameters)
		{
			return adapter.Fetch<USysCatalogItem>(parameters);
		}
			
		/// <summary>
		/// Deletes a USysCatalog entity from the database 
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <param name="table">The Table.</param>
		/// <returns>Returns true if the record is successfully deleted from the data source.</returns>
		public static bool Delete(IEntityAdapter adapter, string table)
		{
			// Deletion needs only the table key, so no prior fetch is made and Timestamp is left
			// unset.
			USysCatalogItem removeItem = new USysCatalogItem(table);
			// A false result covers both a missing row and a failed delete.
			return adapter.TryDelete(removeItem).IsSucceeded;
		}
		
		#endregion
			
		#region IEntityItem overrides

		/// <summary>
		/// Updates the constrained data for a child item.
		/// </summary>
		/// <param name="childEntity">The child item that is being persisted.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
	
	/// <summary>
	/// Entity set for Global_USysCatalog
	/// </summary>
	[Serializable]
	public class USysCatalogSet : EntitySet<USysCatalogItem>
	{	
		/// <summary>
		/// Initialize a new instance of USysCatalogSet.
		/// </summary>
		public USysCatalogSet() : base() {}
		
		/// <summary>
		/// Retrieves the System.Type of this entity
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(USysCatalogItem); }
		}
		
		#region Static methods
		
		/// <summary>
		/// Fetches a data set from the data source
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <returns>Returns the fetched data set, or null on error</returns>
		public static USysCatalogSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}
		
		/// <summary>
		/// Fetches a data set from the data source
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <param name="uncommittedSnapshot">Value to indicate whether to use uncommited operations.</param>
		/// <returns>Returns the fetched data set, or null on error</returns>
		public static USysCatalogSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// With no clause parameters the whole catalog is fetched.
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Fetches a data set from the data source
		/// </summary>
		/// <param name="adapter">The entity adapter to use for the operation.</param>
		/// <param name="parameters">The parameters to use when running the operation.</param>
		/// <returns>Returns the fetched data set, or null on error</returns>
		public static USysCatalogSet Fetch(
			IEntityAdapter adapter,
			QueryParameterList parameters)
		{
			return adapter.Fetch<USysCatalogSet>(parameters);
		}
		
		#endregion
		#region Additional instance methods and properties

		/// <summary>
		/// Locates an item in the set that matches the specified key data.
		/// </summary>
		/// <param name="table">The Table.</param>
		public USysCatalogItem FindItem(string table)
		{
			// A single key field uses the simple field and value lookup; it searches only the
			// items already loaded, and returns null when none matches.
			return FindFirst(USysCatalogItem.TableFieldID, table);
		}
		
		#endregion
	}
}
