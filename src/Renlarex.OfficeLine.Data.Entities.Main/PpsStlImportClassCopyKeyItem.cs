using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PpsStlImportClassCopyKeyItem Definition
	/// <summary>
	/// The <b>PpsStlImportClassCopyKeyItem</b> class encapsulates 
	/// the <b>PpsStlImportClassCopyKey</b> entity.
	/// <para>
	/// <b>Description</b><br/>
	/// </para>
	/// </summary>
	[Serializable()]
	public class PpsStlImportClassCopyKeyItem : EntityItem
	{
		#region Constant data members

		/// <summary>
		/// The <b>Class</b> field identifier.
		/// Value = "Class"
		/// </summary>
		public const string ClassValueFieldID = "Class";
		/// <summary>
		/// The <b>ClassKey</b> field identifier.
		/// Value = "ClassKey"
		/// </summary>
		public const string ClassKeyFieldID = "ClassKey";
		/// <summary>
		/// The <b>Timestamp</b> field identifier.
		/// Value = "Timestamp"
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors/Destructors

		/// <summary>
		/// Initializes a new, empty instance of the PpsStlImportClassCopyKeyItem class.
		/// </summary>
		public PpsStlImportClassCopyKeyItem() : base()
		{
		}
		/// <summary>
		/// Initializes a new instance of the PpsStlImportClassCopyKeyItem class with some data.
		/// </summary>
		/// <param name="classValue">The class value of this entity type.</param>
		/// <param name="classKey">The value of the ClassKey field.</param>
		public PpsStlImportClassCopyKeyItem(string classValue, string classKey) : base()
		{
			// Set the data
			this.ClassValue = classValue;
			// Class and ClassKey together form the key that Fetch, Delete and FindItem use.
			this.ClassKey = classKey;
		}
		/// <summary>
		/// Initializes a new instance of the PpsStlImportClassCopyKeyItem based on values copied from another PpsStlImportClassCopyKeyItem.
		/// </summary>
		/// <param name="source">The source of the values with which to initialize this PpsStlImportClassCopyKeyItem</param>
		public PpsStlImportClassCopyKeyItem(PpsStlImportClassCopyKeyItem source) : base()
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
				// Stored under the field name "Class", not "ClassValue"; hand-built parameter
				// lists must use "Class".
				return this.GetString(ClassValueFieldID);
			}
			set
			{
				this[ClassValueFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the ClassKey field.
		/// </summary>
		public string ClassKey
		{
			get
			{
				return this.GetString(ClassKeyFieldID);
			}
			set
			{
				this[ClassKeyFieldID] = value;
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
				// Hidden from data binding and designers; it is kept with the item and is not
				// meant for users to edit.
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
				return typeof(PpsStlImportClassCopyKeyItem);
			}
		}
		#endregion

		#region Shared methods

		/// <summary>
		/// Creates a new PpsStlImportClassCopyKeyItem.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the item will use.</param>
		/// <param name="classValue">The class value of this entity type.</param>
		/// <param name="classKey">The value of the ClassKey field.</param>
		/// <returns>A new PpsStlImportClassCopyKeyItem with the specified data.</returns>
		public static PpsStlImportClassCopyKeyItem Create(IEntityAdapter adapter, string classValue, string classKey)
		{
			// Only the two key fields are set here; Timestamp stays empty until the item is loaded
			// or assigned.
			PpsStlImportClassCopyKeyItem item = new PpsStlImportClassCopyKeyItem(classValue, classKey);
            item.Adapter = adapter;
            return (item);
		}

		/// <summary>
		/// Loads a PpsStlImportClassCopyKeyItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportClassCopyKeyItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportClassCopyKeyItem Fetch(IEntityAdapter adapter, string classValue, string classKey)
		{
			// Reads committed data only unless the overload with the snapshot flag is used.
			return(PpsStlImportClassCopyKeyItem.Fetch(adapter, classValue, classKey, false));
		}

		/// <summary>
		/// Loads a PpsStlImportClassCopyKeyItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportClassCopyKeyItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportClassCopyKeyItem Fetch(IEntityAdapter adapter, string classValue, string classKey, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qpl = new Renlarex.OfficeLine.Data.QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Add the primary key fields to the parameter list.
			qpl.AddClauseParameter(ClassValueFieldID, classValue);
			// Both key parts must be supplied so that at most one row matches.
			qpl.AddClauseParameter(ClassKeyFieldID, classKey);

			return(PpsStlImportClassCopyKeyItem.Fetch(adapter, qpl));
		}

		/// <summary>
		/// Loads a PpsStlImportClassCopyKeyItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportClassCopyKeyItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportClassCopyKeyItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Yields null when the key finds no row.
			return(adapter.Fetch<PpsStlImportClassCopyKeyItem>(parameters));
		}

		/// <summary>
		/// Deletes the specified row from the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter with which to delete the data.</param>
		/// <param name="classValue">The class value of this entity type.</param>
		/// <param name="classKey">The value of the ClassKey field.</param>
		/// <returns>True if the specified row was deleted, otherwise return false.</returns>
		public static bool Delete(IEntityAdapter adapter, string classValue, string classKey)
		{
			// Delete the data from the database
			PpsStlImportClassCopyKeyItem item = new PpsStlImportClassCopyKeyItem(classValue, classKey);
            // Failure comes back as false from IsSucceeded, not as an exception, so callers must
            // check the result.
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
