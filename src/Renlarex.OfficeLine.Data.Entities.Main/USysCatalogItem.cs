using System;
using System.Data;
using System.ComponentModel;
using System.Text;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using CoreData = Renlarex.Core.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region USysCatalogItem Class

	/// <summary>
	/// Represents a single item of the <see cref="USysCatalogSet" /> collection.
	/// </summary>
	[Serializable()]
	public class USysCatalogItem
		: EntityItem
	{
		#region Field IDs

		/// <summary>
		/// Table is the only key, so there is one catalog row for each table name.
		/// </summary>
		public const string TableFieldID = "Table";
		public const string RevisionFieldID = "Revision";
		public const string TimestampFieldID = "Timestamp";
		#endregion //Field IDs

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="USysCatalogItem" /> class.
		/// </summary>
		public USysCatalogItem() : base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="USysCatalogItem" /> class.
		/// </summary>
		/// <param name="table">initial value for <see cref="Table" /> field.</param>
		public USysCatalogItem(string table)
		{
			this.Table = table;
		}
		
		/// <summary>
		/// Initializes a copy of <see cref="USysCatalogItem" /> class.
		/// </summary>
		/// <param name="source">The source.</param>
		public USysCatalogItem(USysCatalogItem source) : base()
		{
			this.Clone(source);
		}
		#endregion //Constructors

		#region Public Properties

		/// <summary>
		/// Gets or sets the value of 'Table'. 
		/// </summary>
		public string Table
		{
			get { return this.GetString(TableFieldID); }
			set { this[TableFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value of 'Revision'. Allows null.
		/// </summary>
		public short? Revision
		{
			// Revision is nullable, so a table row may exist while no revision has been recorded
			// yet.
			get { return this.GetNullableInt16(RevisionFieldID); }
			set { this[RevisionFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of 'Revision' as nonnullable (will use zero as null-value).
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short RevisionValue
		{
			// RevisionValue reads a null revision as 0, which cannot be told apart from a stored
			// revision 0; use Revision when that difference matters.
			get { return this.GetInt16(RevisionFieldID); }
		}

		/// <summary>
		/// Gets or sets the value of 'Timestamp'. 
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		public override Type EntityType { get { return typeof(USysCatalogItem); } }
		#endregion //Public Properties
	
		#region Factory Methods
		
		/// <summary>
		/// Only Table is set here, and Revision stays unset until it is assigned.
		/// </summary>
		public static USysCatalogItem Create(IEntityAdapter adapter, string table)
		{
			return new USysCatalogItem(table) { Adapter = adapter };
		}
		
		public static USysCatalogItem Fetch(IEntityAdapter adapter, string table)
		{
			return Fetch(adapter, table, false);
		}
		
		/// <summary>
		/// The single-field key means this returns at most one row for a given table name.
		/// </summary>
		public static USysCatalogItem Fetch(IEntityAdapter adapter, string table, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(USysCatalogItem.TableFieldID, table);
			return Fetch(adapter, parameters);
		}
		
		public static USysCatalogItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysCatalogItem>(parameters);
		}
		
		/// <summary>
		/// Deleting by table name removes only the catalog entry for that name, and it returns
		/// false when TryDelete fails.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string table)
		{
			USysCatalogItem tmpUSysCatalogItem = new USysCatalogItem(table);
			return adapter.TryDelete(tmpUSysCatalogItem).IsSucceeded;
		}
		#endregion //Factory Methods

		#region Helper Methods

		/// <summary>
		/// this method would be called internally after an actual
		/// field of the underlying entity has been changed; you can
		/// override this method to coerce the change of a field to other fields.
		/// Note: this method could be called during the construction of this object
		/// (at the time of initialization of the fields).
		/// </summary>
		/// <param name="childEntity">The child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion //Helper Methods
	}
	#endregion //USysCatalogItem Class
	
	#region USysCatalogSet Class

	/// <summary>
	/// Represents a strong-typed collection of <see cref="USysCatalogItem" /> entities.
	/// </summary>
	[Serializable()]
	public class USysCatalogSet
		: EntitySet<USysCatalogItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="USysCatalogSet" /> class.
		/// </summary>
		public USysCatalogSet() : base()
		{
		}
		#endregion //Constructors

		public override Type EntityType { get { return typeof(USysCatalogItem); } }

		#region Factory Methods

		public static USysCatalogSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// The catalog has no company field, so this always loads every table entry.
		/// </summary>
		public static USysCatalogSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		public static USysCatalogSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysCatalogSet>(parameters);
		}
		#endregion //Factory Methods

		#region Public methods

		/// <summary>
		/// Finds an item with the specified primary keys
		/// </summary>
		/// <param name="table">key '<see cref="USysCatalogItem.Table" />' to search for</param>
		/// <returns>the <see cref="USysCatalogItem" /> with the given primary key(s), if exists.</returns>
		public USysCatalogItem FindItem(string table) 
		{
			// With one key field, FindFirst takes the field name and value directly instead of
			// building a predicate collection.
			return FindFirst(USysCatalogItem.TableFieldID, table);
		}
		#endregion //Public methods
	}
	#endregion //USysCatalogSet Class
}
