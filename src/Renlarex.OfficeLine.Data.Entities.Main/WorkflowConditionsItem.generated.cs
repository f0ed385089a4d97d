using System;
using System.ComponentModel;
using System.Linq;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region WorkflowConditionsItem

	/// <summary>
	/// Represents a <b>WorkflowConditions</b> record.
	/// </summary>
	[Serializable()]
	public class WorkflowConditionsItem : EntityItem 
	{ 
		#region Field-Name Constants

		/// <summary>
		/// Constant for field 'ID'. Field is of type 'INTEGER'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// Constant for field 'RuleID'. Field is of type 'INTEGER'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string RuleIDFieldID = "RuleID";

		/// <summary>
		/// Constant for field 'Mandant'. Field is of type 'SMALLINT'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Constant for field 'Type'. Field is of type 'SMALLINT'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string TypeFieldID = "Type";

		/// <summary>
		/// Constant for field 'CompareOperator'. Field is of type 'SMALLINT'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string CompareOperatorFieldID = "CompareOperator";

		/// <summary>
		/// Constant for field 'CompareValue'. Field is of type 'VARCHAR'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string CompareValueFieldID = "CompareValue";

		/// <summary>
		/// Constant for field 'Timestamp'. Field is of type 'TIMESTAMP'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion // Field-Name Constants

		#region Initialization
		/// <summary>
		/// Initializes a new instance of the <see cref="WorkflowConditionsItem"/> class.
		/// </summary>
		public WorkflowConditionsItem()
			: base() 
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="WorkflowConditionsItem"/> class.
		/// </summary>
		/// <param name="source">A <see cref="WorkflowConditionsItem"/> instance which should be cloned.</param>
		public WorkflowConditionsItem(WorkflowConditionsItem source)
			: base() 
		{
			// Conditions have no key constructor because ID is the only key, and Create leaves it
			// unset.
			Clone(source);
		}
		#endregion // Initialization

		#region Properties

		/// <summary>
		/// Gets or sets the value of <b>ID</b> in the underlying record.
		/// </summary>
		public int ID
		{
			get
			{
				return GetInt32(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>RuleID</b> in the underlying record.
		/// </summary>
		public int RuleID
		{
			get
			{
				return GetInt32(RuleIDFieldID);
			}
			set
			{
				this[RuleIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>Mandant</b> in the underlying record.
		/// </summary>
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>Type</b> in the underlying record.
		/// </summary>
		public short? Type
		{
			get
			{
				// Type is nullable; read it through this property to tell a stored null apart from
				// zero.
				return GetNullableInt16(TypeFieldID);
			}
			set
			{
				this[TypeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of <b>Type</b> in the underlying record.
		/// Provides support for data binding.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short TypeValue
		{
			get
			{
				// For data binding, GetInt16 returns a plain short, so a null Type is not shown as
				// null here.
				return GetInt16(TypeFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>CompareOperator</b> in the underlying record.
		/// </summary>
		public short? CompareOperator
		{
			get
			{
				return GetNullableInt16(CompareOperatorFieldID);
			}
			set
			{
				this[CompareOperatorFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of <b>CompareOperator</b> in the underlying record.
		/// Provides support for data binding.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short CompareOperatorValue
		{
			get
			{
				// Same as TypeValue: a null CompareOperator cannot be told apart through this
				// getter.
				return GetInt16(CompareOperatorFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>CompareValue</b> in the underlying record.
		/// </summary>
		public string CompareValue
		{
			get
			{
				// CompareValue may be null; the CompareValueValue variant returns an empty string
				// instead.
				return GetNullableString(CompareValueFieldID);
			}
			set
			{
				this[CompareValueFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of <b>CompareValue</b> in the underlying record.
		/// Provides support for data binding; returns empty string if field value is <strong>null</strong>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string CompareValueValue
		{
			get
			{
				return GetString(CompareValueFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>Timestamp</b> in the underlying record.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}



		#endregion // Properties


		#region Overridden Properties

		/// <summary>
		/// Gets the <see cref="Type"/> of the implementing class.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(WorkflowConditionsItem);
			}
		}

		#endregion // Overridden Properties

		#region Methods

		#region CRUD/S

		/// <summary>
		/// Creates a new instance of the <see cref="WorkflowConditionsItem"/> class.
		/// Passes the specified <see cref="IEntityAdapter"/> instance to the new new <see cref="WorkflowConditionsItem"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance the new <see cref="WorkflowConditionsItem"/> item should work with.</param>
		/// <returns>An instance of a <b>WorkflowConditionsItem</b>.</returns>
		public static WorkflowConditionsItem Create(IEntityAdapter adapter)
		{
			// ID is not set here; RuleID and Mandant are filled in by the parent rule's
			// UpdateConstrainedData when the condition is its child.
			return new WorkflowConditionsItem() { Adapter = adapter };
		}

		/// <summary>
		/// Finds an entity identified by the specified parameters and returns <b>null</b> if no matching entity could be found.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> that should be used to peform the fetch operation.</param>
		/// <param name="iD">The value to match.</param>
		/// <returns>An instance of the <see cref="WorkflowConditionsItem"/> class.</returns>
		public static WorkflowConditionsItem Fetch(IEntityAdapter adapter, int iD)
		{
			return Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Finds an entity identified by the specified parameters and returns <b>null</b> if no matching entity could be found.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> that should be used to peform the fetch operation.</param>
		/// <param name="iD">The value to match.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether a committed or an uncommitted snapshot should be queried.</param>
		/// <returns>An instance of the <see cref="WorkflowConditionsItem"/> class.</returns>
		public static WorkflowConditionsItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();

			qpl.UncommittedSnapshot = uncommittedSnapshot;

			// The lookup uses ID alone, without Mandant, so ID has to be unique across all
			// clients.
			qpl.AddClauseParameter(IDFieldID, iD);

			return Fetch(adapter, qpl);
		}

		/// <summary>
		/// Fetch a instance of <see cref="WorkflowConditionsItem"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that from which the instance of <see cref="WorkflowConditionsItem"/> should be fetched.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> instance; the query parameters for fetching the data from the data source.</param>
		/// <returns>An instance of the <see cref="WorkflowConditionsItem"/> class.</returns>
		public static WorkflowConditionsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<WorkflowConditionsItem>(parameters);
		}

		/// <summary>
		/// Deletes the <see cref="WorkflowConditionsItem"/> identified by the specified primary key.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> that should be used to peform the fetch operation.</param>
		/// <param name="iD">The value to match.</param>
		/// <returns><b>true</b> if the data was deleted; otherwise; <b>false</b>.</returns>
		public static bool Delete(IEntityAdapter adapter, int iD)
		{
			WorkflowConditionsItem k = new WorkflowConditionsItem();
			// Setting only the key is enough for TryDelete to find the row.
			k.ID = iD;
			// Returns false instead of throwing when the delete does not succeed.
			return adapter.TryDelete(k).IsSucceeded;
		}

		#endregion // CRUD/S

		#region Updating/Updated Constrained Data
		/// <summary>
		/// Updates the constrained fields of child entities, if any.
		/// </summary>
		/// <param name="childEntity">.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion // Updating/Updated Constrained Data

		#endregion // Methods
	}

	#endregion // WorkflowConditionsItem
}
