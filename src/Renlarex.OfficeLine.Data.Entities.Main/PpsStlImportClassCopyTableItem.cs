using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PpsStlImportClassCopyTableItem Definition
	/// <summary>
	/// The <b>PpsStlImportClassCopyTableItem</b> class encapsulates 
	/// the <b>PpsStlImportClassCopyTable</b> entity.
	/// <para>
	/// <b>Description</b><br/>
	/// </para>
	/// </summary>
	[Serializable()]
	public class PpsStlImportClassCopyTableItem : EntityItem
	{
		#region Constant data members

		/// <summary>
		/// The <b>Class</b> field identifier.
		/// Value = "Class"
		/// </summary>
		public const string ClassValueFieldID = "Class";
		/// <summary>
		/// The <b>ClassTable</b> field identifier.
		/// Value = "ClassTable"
		/// </summary>
		public const string ClassTableFieldID = "ClassTable";
		/// <summary>
		/// The <b>Timestamp</b> field identifier.
		/// Value = "Timestamp"
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors/Destructors

		/// <summary>
		/// Initializes a new, empty instance of the PpsStlImportClassCopyTableItem class.
		/// </summary>
		public PpsStlImportClassCopyTableItem() : base()
		{
		}
		/// <summary>
		/// Initializes a new instance of the PpsStlImportClassCopyTableItem class with some data.
		/// </summary>
		/// <param name="classValue">The class value of this entity type.</param>
		/// <param name="classTable">The class table of this entity type.</param>
		public PpsStlImportClassCopyTableItem(string classValue, string classTable) : base()
		{
			// Set the data
			this.ClassValue = classValue;
			// Class and ClassTable together make up the key of this entity.
			this.ClassTable = classTable;
		}
		/// <summary>
		/// Initializes a new instance of the PpsStlImportClassCopyTableItem based on values copied from another PpsStlImportClassCopyTableItem.
		/// </summary>
		/// <param name="source">The source of the values with which to initialize this PpsStlImportClassCopyTableItem</param>
		public PpsStlImportClassCopyTableItem(PpsStlImportClassCopyTableItem source) : base()
		{
			// Copy the values from the source item
			this.Clone(source);
		}

		#endregion

		#region Instance properties

		/// <summary>
		/// Gets or sets the value of the ClassValue field.
		/// </summary>
		public string ClassValue
		{
			get
			{
				// The backing field name is "Class"; any query keyed on this value must use that
				// name.
				return this.GetString(ClassValueFieldID);
			}
			set
			{
				this[ClassValueFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the ClassTable field.
		/// </summary>
		public string ClassTable
		{
			get
			{
				return this.GetString(ClassTableFieldID);
			}
			set
			{
				this[ClassTableFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Timestamp field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Kept with the item and hidden from binding and designers rather than offered for
				// editing.
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the System.Type of the EntitySet containing these items.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(PpsStlImportClassCopyTableItem);
			}
		}
		#endregion

		#region Shared methods

		/// <summary>
		/// Creates a new PpsStlImportClassCopyTableItem.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the item will use.</param>
		/// <param name="classValue">The class value of this entity type.</param>
		/// <param name="classTable">The class table of this entity type.</param>
		/// <returns>A new PpsStlImportClassCopyTableItem with the specified data.</returns>
		public static PpsStlImportClassCopyTableItem Create(IEntityAdapter adapter, string classValue, string classTable)
		{
			// Only the key is set; the item has not been written to the database at this point.
			PpsStlImportClassCopyTableItem item = new PpsStlImportClassCopyTableItem(classValue, classTable);
            item.Adapter = adapter;
            return (item);
		}

		/// <summary>
		/// Loads a PpsStlImportClassCopyTableItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportClassCopyTableItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportClassCopyTableItem Fetch(IEntityAdapter adapter, string classValue, string classTable)
		{
			// Reads committed data unless the snapshot overload is called.
			return(PpsStlImportClassCopyTableItem.Fetch(adapter, classValue, classTable, false));
		}

		/// <summary>
		/// Loads a PpsStlImportClassCopyTableItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportClassCopyTableItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportClassCopyTableItem Fetch(IEntityAdapter adapter, string classValue, string classTable, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qpl = new Renlarex.OfficeLine.Data.QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Add the primary key fields to the parameter list.
			qpl.AddClauseParameter(ClassValueFieldID, classValue);
			// Both key parts are needed to single out one row.
			qpl.AddClauseParameter(ClassTableFieldID, classTable);

			return(PpsStlImportClassCopyTableItem.Fetch(adapter, qpl));
		}

		/// <summary>
		/// Loads a PpsStlImportClassCopyTableItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportClassCopyTableItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportClassCopyTableItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Returns null when no row matches.
			return(adapter.Fetch<PpsStlImportClassCopyTableItem>(parameters));
		}

		/// <summary>
		/// Deletes the specified row from the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter with which to delete the data.</param>
		/// <param name="classValue">The class value of this entity type.</param>
		/// <param name="classTable">The class table of this entity type.</param>
		/// <returns>True if the specified row was deleted, otherwise return false.</returns>
		public static bool Delete(IEntityAdapter adapter, string classValue, string classTable)
		{
			// Delete the data from the database
			PpsStlImportClassCopyTableItem item = new PpsStlImportClassCopyTableItem(classValue, classTable);
            // A failed delete returns false instead of throwing.
            return (adapter.TryDelete(item).IsSucceeded);
		}
		#endregion

		#region Overrides methods

		/// <summary>
		/// Called by the base Item class whenever data in this EntityItem changes.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
	#endregion
}
