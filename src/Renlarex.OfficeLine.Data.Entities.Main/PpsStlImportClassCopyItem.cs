using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PpsStlImportClassCopyItem Definition
	/// <summary>
	/// The <b>PpsStlImportClassCopyItem</b> class encapsulates 
	/// the <b>PpsStlImportClassCopy</b> entity.
	/// <para>
	/// <b>Description</b><br/>
	/// </para>
	/// </summary>
	[Serializable()]
	public class PpsStlImportClassCopyItem : EntityItem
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
		/// The <b>ClassField</b> field identifier.
		/// Value = "ClassField"
		/// </summary>
		public const string ClassFieldFieldID = "ClassField";
		/// <summary>
		/// The <b>Mandant</b> field identifier.
		/// Value = "Mandant"
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// The <b>ClassFieldType</b> field identifier.
		/// Value = "ClassFieldType"
		/// </summary>
		public const string ClassFieldTypeFieldID = "ClassFieldType";
		/// <summary>
		/// The <b>ToDo</b> field identifier.
		/// Value = "ToDo"
		/// </summary>
		public const string ToDoFieldID = "ToDo";
		/// <summary>
		/// The <b>Timestamp</b> field identifier.
		/// Value = "Timestamp"
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors/Destructors

		/// <summary>
		/// Initializes a new, empty instance of the PpsStlImportClassCopyItem class.
		/// </summary>
		public PpsStlImportClassCopyItem() : base()
		{
		}
		/// <summary>
		/// Initializes a new instance of the PpsStlImportClassCopyItem class with some data.
		/// </summary>
		/// <param name="classValue">The class value of this entity type.</param>
		/// <param name="classTable">The class table of this entity type.</param>
		/// <param name="classField">The class field of this entity type.</param>
		/// <param name="mandant">The value of the Mandant field.</param>
		public PpsStlImportClassCopyItem(string classValue, string classTable, string classField, Int16 mandant) : base()
		{
			// Set the data
			this.ClassValue = classValue;
			// The four values set here are exactly the ones Fetch, Delete and the set's FindItem
			// treat as the key, so an item built with this constructor is enough to address a
			// single row.
			this.ClassTable = classTable;
			this.ClassField = classField;
			this.Mandant = mandant;
		}
		/// <summary>
		/// Initializes a new instance of the PpsStlImportClassCopyItem based on values copied from another PpsStlImportClassCopyItem.
		/// </summary>
		/// <param name="source">The source of the values with which to initialize this PpsStlImportClassCopyItem</param>
		public PpsStlImportClassCopyItem(PpsStlImportClassCopyItem source) : base()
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
				// The property is ClassValue but the field it reads is "Class"; queries, filters
				// and FindItem must use the field name, never the property name.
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
		/// Gets or sets the value of the ClassField field.
		/// </summary>
		public string ClassField
		{
			get
			{
				return this.GetString(ClassFieldFieldID);
			}
			set
			{
				this[ClassFieldFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the Mandant field.
		/// </summary>
		public Int16 Mandant
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		/// <summary>
		/// Gets or sets the value of the ClassFieldType field.
		/// </summary>
		public Int16? ClassFieldType
		{
			get
			{
				// Left null when the row holds no value; read ClassFieldTypeValue only when a
				// plain Int16 is wanted and the row is known to carry one.
				return this.GetNullableInt16(ClassFieldTypeFieldID);
			}
			set
			{
				this[ClassFieldTypeFieldID] = value;
			}
		}
		/// <summary>
		/// Gets the value of the ClassFieldType field.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 ClassFieldTypeValue
		{
			get
			{
				// Reads the same field as ClassFieldType through the non-nullable getter, so
				// callers must not rely on it to tell a missing value from a stored one.
				return this.GetInt16(ClassFieldTypeFieldID);
			}
		}
		/// <summary>
		/// Gets or sets the value of the ToDo field.
		/// </summary>
		public string ToDo
		{
			get
			{
				return this.GetString(ToDoFieldID);
			}
			set
			{
				this[ToDoFieldID] = value;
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
				// Timestamp is kept on the item and hidden from binding and designers; it travels
				// with the item rather than being edited by users.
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
				return typeof(PpsStlImportClassCopyItem);
			}
		}
		#endregion

		#region Shared methods

		/// <summary>
		/// Creates a new PpsStlImportClassCopyItem.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that the item will use.</param>
		/// <param name="classValue">The class value of this entity type.</param>
		/// <param name="classTable">The class table of this entity type.</param>
		/// <param name="classField">The class field of this entity type.</param>
		/// <param name="mandant">The value of the Mandant field.</param>
		/// <returns>A new PpsStlImportClassCopyItem with the specified data.</returns>
		public static PpsStlImportClassCopyItem Create(IEntityAdapter adapter, string classValue, string classTable, string classField, Int16 mandant)
		{
			PpsStlImportClassCopyItem item = new PpsStlImportClassCopyItem(classValue, classTable, classField, mandant);
            // The adapter is attached here so that later work on the item goes through the same
            // adapter the caller passed in.
            item.Adapter = adapter;
            return (item);
		}

		/// <summary>
		/// Loads a PpsStlImportClassCopyItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportClassCopyItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportClassCopyItem Fetch(IEntityAdapter adapter, string classValue, string classTable, string classField, Int16 mandant)
		{
			// Defaults to reading without an uncommitted snapshot.
			return(PpsStlImportClassCopyItem.Fetch(adapter, classValue, classTable, classField, mandant, false));
		}

		/// <summary>
		/// Loads a PpsStlImportClassCopyItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportClassCopyItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportClassCopyItem Fetch(IEntityAdapter adapter, string classValue, string classTable, string classField, Int16 mandant, bool uncommittedSnapshot)
		{
			Renlarex.OfficeLine.Data.QueryParameterList qpl = new Renlarex.OfficeLine.Data.QueryParameterList();
			// Decides whether the lookup may see rows another transaction has not yet committed;
			// the flag is set before the key clauses are added.
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Add the primary key fields to the parameter list.
			qpl.AddClauseParameter(ClassValueFieldID, classValue);
			qpl.AddClauseParameter(ClassTableFieldID, classTable);
			qpl.AddClauseParameter(ClassFieldFieldID, classField);
			// All four key parts are required; leaving one out could match more than one row,
			// while Fetch returns a single item.
			qpl.AddClauseParameter(MandantFieldID, mandant);

			return(PpsStlImportClassCopyItem.Fetch(adapter, qpl));
		}

		/// <summary>
		/// Loads a PpsStlImportClassCopyItem object from the database using the given IEntityAdapter.
		/// </summary>
		/// <returns>A new PpsStlImportClassCopyItem with the specified data, or null if the data could not be found.</returns>
		public static PpsStlImportClassCopyItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Returns null when no row matches, as the summary states, so callers must check the
			// result.
			return(adapter.Fetch<PpsStlImportClassCopyItem>(parameters));
		}

		/// <summary>
		/// Deletes the specified row from the database.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter with which to delete the data.</param>
		/// <param name="classValue">The class value of this entity type.</param>
		/// <param name="classTable">The class table of this entity type.</param>
		/// <param name="classField">The class field of this entity type.</param>
		/// <param name="mandant">The value of the Mandant field.</param>
		/// <returns>True if the specified row was deleted, otherwise return false.</returns>
		public static bool Delete(IEntityAdapter adapter, string classValue, string classTable, string classField, Int16 mandant)
		{
			// Delete the data from the database
			PpsStlImportClassCopyItem item = new PpsStlImportClassCopyItem(classValue, classTable, classField, mandant);
            // Only the key values are filled in; Timestamp stays unset on this throwaway item. The
            // outcome comes back as a bool through IsSucceeded instead of an exception.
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
