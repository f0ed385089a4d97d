using System;
using System.ComponentModel;
using System.Linq;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region WorkflowRulesItem

	/// <summary>
	/// Represents a <b>WorkflowRules</b> record.
	/// </summary>
	[Serializable()]
	public class WorkflowRulesItem : EntityItem 
	{ 
		#region Field-Name Constants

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
		/// Constant for field 'RuleType'. Field is of type 'SMALLINT'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string RuleTypeFieldID = "RuleType";

		/// <summary>
		/// Constant for field 'UserName'. Field is of type 'VARCHAR'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string UserNameFieldID = "UserName";

		/// <summary>
		/// Constant for field 'UserType'. Field is of type 'SMALLINT'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string UserTypeFieldID = "UserType";

		/// <summary>
		/// Constant for field 'Belegart'. Field is of type 'VARCHAR'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string BelegartFieldID = "Belegart";

		/// <summary>
		/// Constant for field 'Folgebelegart'. Field is of type 'VARCHAR'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string FolgebelegartFieldID = "Folgebelegart";

		/// <summary>
		/// Constant for field 'UserNameWV'. Field is of type 'VARCHAR'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string UserNameWVFieldID = "UserNameWV";

		/// <summary>
		/// Constant for field 'UserTypeWV'. Field is of type 'SMALLINT'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string UserTypeWVFieldID = "UserTypeWV";

		/// <summary>
		/// Constant for field 'Prioritaet'. Field is of type 'INTEGER'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string PrioritaetFieldID = "Prioritaet";

		/// <summary>
		/// Constant for field 'Memo'. Field is of type 'VARCHAR'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string MemoFieldID = "Memo";

		/// <summary>
		/// Constant for field 'Timestamp'. Field is of type 'TIMESTAMP'.
		/// This constant supports the framework and is not intended to be used directly from your code.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion // Field-Name Constants

		#region Initialization
		/// <summary>
		/// Initializes a new instance of the <see cref="WorkflowRulesItem"/> class.
		/// </summary>
		public WorkflowRulesItem()
			: base() 
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="WorkflowRulesItem"/> class.
		/// </summary>
		public WorkflowRulesItem(int ruleID, short mandant)
			: base() 
		{
			// RuleID and Mandant together form the rule's key, and the same pair is copied into
			// child conditions.
			RuleID = ruleID;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="WorkflowRulesItem"/> class.
		/// </summary>
		/// <param name="source">A <see cref="WorkflowRulesItem"/> instance which should be cloned.</param>
		public WorkflowRulesItem(WorkflowRulesItem source)
			: base() 
		{
			// Clone copies the source's field values into this new instance.
			Clone(source);
		}
		#endregion // Initialization

		#region Properties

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
		/// Gets or sets the value of <b>RuleType</b> in the underlying record.
		/// </summary>
		public short RuleType
		{
			get
			{
				return GetInt16(RuleTypeFieldID);
			}
			set
			{
				this[RuleTypeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>UserName</b> in the underlying record.
		/// </summary>
		public string UserName
		{
			get
			{
				// Nullable string; use UserNameValue where an empty string is needed in place of
				// null.
				return GetNullableString(UserNameFieldID);
			}
			set
			{
				this[UserNameFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of <b>UserName</b> in the underlying record.
		/// Provides support for data binding; returns empty string if field value is <strong>null</strong>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string UserNameValue
		{
			get
			{
				return GetString(UserNameFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>UserType</b> in the underlying record.
		/// </summary>
		public short? UserType
		{
			get
			{
				return GetNullableInt16(UserTypeFieldID);
			}
			set
			{
				this[UserTypeFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of <b>UserType</b> in the underlying record.
		/// Provides support for data binding.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short UserTypeValue
		{
			get
			{
				// A null UserType is read as a plain short here, so null and zero look the same
				// through this getter.
				return GetInt16(UserTypeFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>Belegart</b> in the underlying record.
		/// </summary>
		public string Belegart
		{
			get
			{
				return GetNullableString(BelegartFieldID);
			}
			set
			{
				this[BelegartFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of <b>Belegart</b> in the underlying record.
		/// Provides support for data binding; returns empty string if field value is <strong>null</strong>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BelegartValue
		{
			get
			{
				return GetString(BelegartFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>Folgebelegart</b> in the underlying record.
		/// </summary>
		public string Folgebelegart
		{
			get
			{
				return GetNullableString(FolgebelegartFieldID);
			}
			set
			{
				this[FolgebelegartFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of <b>Folgebelegart</b> in the underlying record.
		/// Provides support for data binding; returns empty string if field value is <strong>null</strong>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string FolgebelegartValue
		{
			get
			{
				return GetString(FolgebelegartFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>UserNameWV</b> in the underlying record.
		/// </summary>
		public string UserNameWV
		{
			get
			{
				return GetNullableString(UserNameWVFieldID);
			}
			set
			{
				this[UserNameWVFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of <b>UserNameWV</b> in the underlying record.
		/// Provides support for data binding; returns empty string if field value is <strong>null</strong>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string UserNameWVValue
		{
			get
			{
				return GetString(UserNameWVFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>UserTypeWV</b> in the underlying record.
		/// </summary>
		public short? UserTypeWV
		{
			get
			{
				// Nullable, like UserType; use UserTypeWVValue only where a null can be treated as
				// a default.
				return GetNullableInt16(UserTypeWVFieldID);
			}
			set
			{
				this[UserTypeWVFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of <b>UserTypeWV</b> in the underlying record.
		/// Provides support for data binding.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short UserTypeWVValue
		{
			get
			{
				return GetInt16(UserTypeWVFieldID);
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>Prioritaet</b> in the underlying record.
		/// </summary>
		public int Prioritaet
		{
			get
			{
				// Prioritaet is not nullable and is read as a plain int.
				return GetInt32(PrioritaetFieldID);
			}
			set
			{
				this[PrioritaetFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets the value of <b>Memo</b> in the underlying record.
		/// </summary>
		public string Memo
		{
			get
			{
				return GetNullableString(MemoFieldID);
			}
			set
			{
				this[MemoFieldID] = value;
			}
		}

		/// <summary>
		/// Gets the value of <b>Memo</b> in the underlying record.
		/// Provides support for data binding; returns empty string if field value is <strong>null</strong>.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MemoValue
		{
			get
			{
				return GetString(MemoFieldID);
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
				return typeof(WorkflowRulesItem);
			}
		}

		#endregion // Overridden Properties

		#region Relation-related Code

		#region Related WorkflowConditionsItem
		/// <summary>
		/// Gets a <see cref="WorkflowConditionsSet"/> instance reflecting related records.
		/// </summary>
		[TypeContainedAttribute(typeof(WorkflowConditionsItem))]
		public WorkflowConditionsSet RelatedWorkflowConditions
		{
			get
			{
				// The child set is cached in the container under this key, so later reads reuse
				// the same instance and keep unsaved edits to it.
				WorkflowConditionsSet set = (WorkflowConditionsSet)Container.GetChild("RelatedWorkflowConditions");
				if (set == null)
				{
					// The set is only loaded on first access; for a new rule it starts empty and
					// no query is run.
					set = GetRelatedWorkflowConditions();
					// The parent link has to be set before the set is registered, so that
					// UpdateConstrainedData can stamp this rule's key onto the conditions.
					set.Parent = this;
					Container.AddChild("RelatedWorkflowConditions", set);
				}

				return set;
			}
		}
		#endregion // Related WorkflowConditionsItem

		#endregion // Relation-related Code

		#region Methods

		#region CRUD/S

		/// <summary>
		/// Creates a new instance of the <see cref="WorkflowRulesItem"/> class.
		/// Passes the specified <see cref="IEntityAdapter"/> instance to the new new <see cref="WorkflowRulesItem"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance the new <see cref="WorkflowRulesItem"/> item should work with.</param>
		/// <param name="ruleID">The value to initialize the <see cref="RuleID"/> property with.</param>
		/// <param name="mandant">The value to initialize the <see cref="Mandant"/> property with.</param>
		/// <returns>An instance of a <b>WorkflowRulesItem</b>.</returns>
		public static WorkflowRulesItem Create(IEntityAdapter adapter, int ruleID, short mandant)
		{
			// Only the key is set; the rest of the rule's fields are left for the caller to
			// assign.
			return new WorkflowRulesItem(ruleID, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Finds an entity identified by the specified parameters and returns <b>null</b> if no matching entity could be found.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> that should be used to peform the fetch operation.</param>
		/// <param name="ruleID">The value to match.</param>
		/// <param name="mandant">The value to match.</param>
		/// <returns>An instance of the <see cref="WorkflowRulesItem"/> class.</returns>
		public static WorkflowRulesItem Fetch(IEntityAdapter adapter, int ruleID, short mandant)
		{
			return Fetch(adapter, ruleID, mandant, false);
		}

		/// <summary>
		/// Finds an entity identified by the specified parameters and returns <b>null</b> if no matching entity could be found.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> that should be used to peform the fetch operation.</param>
		/// <param name="ruleID">The value to match.</param>
		/// <param name="mandant">The value to match.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether a committed or an uncommitted snapshot should be queried.</param>
		/// <returns>An instance of the <see cref="WorkflowRulesItem"/> class.</returns>
		public static WorkflowRulesItem Fetch(IEntityAdapter adapter, int ruleID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();

			qpl.UncommittedSnapshot = uncommittedSnapshot;

			// A rule is matched on RuleID and Mandant together; RuleID by itself does not identify
			// it.
			qpl.AddClauseParameter(RuleIDFieldID, ruleID);
			qpl.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, qpl);
		}

		/// <summary>
		/// Fetch a instance of <see cref="WorkflowRulesItem"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that from which the instance of <see cref="WorkflowRulesItem"/> should be fetched.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> instance; the query parameters for fetching the data from the data source.</param>
		/// <returns>An instance of the <see cref="WorkflowRulesItem"/> class.</returns>
		public static WorkflowRulesItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<WorkflowRulesItem>(parameters);
		}

		/// <summary>
		/// Deletes the <see cref="WorkflowRulesItem"/> identified by the specified primary key.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> that should be used to peform the fetch operation.</param>
		/// <param name="ruleID">The value to match.</param>
		/// <param name="mandant">The value to match.</param>
		/// <returns><b>true</b> if the data was deleted; otherwise; <b>false</b>.</returns>
		public static bool Delete(IEntityAdapter adapter, int ruleID, short mandant)
		{
			// Only the key is set on this item. Any conditions under the rule are not removed by
			// the code shown.
			WorkflowRulesItem k = new WorkflowRulesItem(ruleID, mandant);
			return adapter.TryDelete(k).IsSucceeded;
		}

		#endregion // CRUD/S


		#region Get-Methods for Owned Relations

		/// <summary>
		/// Fetches the entities that are represented as <b>RelatedWorkflowConditionsItem</b> objects.
		/// </summary>
		/// <returns>A collection of <see cref="WorkflowConditionsItem"/> objects.</returns>
		public WorkflowConditionsSet GetRelatedWorkflowConditions()
		{
			// An unsaved rule has no rows in the database yet, so querying for its conditions
			// would be pointless.
			if (State == EntityDataState.New)
				return new WorkflowConditionsSet();

			// Loads from committed data and filters by this rule's current RuleID and Mandant.
			return WorkflowConditionsSet
				.Fetch(Adapter, RuleID, Mandant, false);
		}

		#endregion // Get-Methods for Owned Relations


		#region Updating/Updated Constrained Data
		/// <summary>
		/// Updates the constrained fields of child entities, if any.
		/// </summary>
		/// <param name="childEntity">.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Children inherit the rule's key so a condition added through
			// RelatedWorkflowConditions is saved under this rule; if the rule's key changes, this
			// keeps its children in step.
			if (childEntity is WorkflowConditionsItem)
			{
				((WorkflowConditionsItem)(childEntity)).RuleID = RuleID;
				((WorkflowConditionsItem)(childEntity)).Mandant = Mandant;
				// Once a condition has been handled, no other child types need processing.
				return;
			}}
		#endregion // Updating/Updated Constrained Data

		#endregion // Methods
	}

	#endregion // WorkflowRulesItem
}
