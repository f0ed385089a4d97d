using System;
using System.Linq;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region WorkflowConditionsSet

	/// <summary>
	/// Represents a collection of <see cref="WorkflowConditionsItem"/>.
	/// </summary>
	[Serializable()]
	public class WorkflowConditionsSet : EntitySet<WorkflowConditionsItem>
	{ 
		#region Initialization
		/// <summary>
		/// Initializes a new instance of the <see cref="WorkflowConditionsSet"/> instance.
		/// </summary>
		public WorkflowConditionsSet()
			: base() 
		{
		}
		#endregion // Initialization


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
		/// Fetch a instance of <see cref="WorkflowConditionsSet"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that from which the instance of <see cref="WorkflowConditionsSet"/> should be fetched.</param>
		/// <param name="mandant">The value to match.</param>
		/// <returns>An instance of the <see cref="WorkflowConditionsSet"/> class.</returns>
		public static WorkflowConditionsSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads every condition of one Mandant across all rules, reading committed data.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetch a instance of <see cref="WorkflowConditionsSet"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that should be used to fetch the wrapped data.</param>
		/// <param name="mandant">The value to match.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether a committed or an uncommitted snapshot should be queried.</param>
		/// <returns>An instance of the <see cref="WorkflowConditionsSet"/> class.</returns>
		public static WorkflowConditionsSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();

			qpl.UncommittedSnapshot = uncommittedSnapshot;

			// A literal column name is used rather than the item's constant, so both must change
			// together.
			qpl.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, qpl);
		}

		/// <summary>
		/// Fetch a instance of <see cref="WorkflowConditionsSet"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that from which the instance of <see cref="WorkflowConditionsSet"/> should be fetched.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> instance; the query parameters for fetching the data from the data source.</param>
		/// <returns>An instance of the <see cref="WorkflowConditionsSet"/> class.</returns>
		public static WorkflowConditionsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<WorkflowConditionsSet>(parameters);
		}
		#endregion // CRUD/S

		#region find-Methods

		/// <summary>
		/// Finds the first <see cref="WorkflowConditionsItem"/> in the underlying collection matching the
		/// specified <see cref="WorkflowConditionsItem"/>.
		/// </summary>
		/// <param name="iD">The value to match against the <b>ID</b> property of the underlying <see cref="IEntityCursor"/> instance.</param>
		/// <returns>A reference to the load, uninitialized item if a match is found; otherwise, <b>null</b>.</returns>
		public WorkflowConditionsItem FindItem(int iD)
		{
			 // Searches only the items already loaded, by ID, and returns null when none matches.
			 return base.FindFirst("ID", iD);
		}

		/// <summary>
		/// Fetches the <see cref="WorkflowConditionsSet"/> belonging to the specified rule from the specified <see cref="IEntityAdapter"/> instance.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that should be used to fetch the wrapped data.</param>
		/// <param name="ruleID">The value to match against the <b>RuleID</b> field.</param>
		/// <param name="mandant">The value to match against the <b>Mandant</b> field.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether a committed or an uncommitted snapshot should be queried.</param>
		/// <returns>An instance of the <see cref="WorkflowConditionsSet"/> class.</returns>
		public static WorkflowConditionsSet Fetch(IEntityAdapter adapter, int ruleID, short mandant, bool uncommittedSnapshot)
		{
			// This overload restricts the query to one rule within one client; the parent rule
			// uses it to load its conditions.
			QueryParameterList qpl = new QueryParameterList();

			qpl.UncommittedSnapshot = uncommittedSnapshot;

			// RuleID and Mandant are both needed, because a rule's key is the pair and the same
			// RuleID can exist under another Mandant.
			qpl.AddClauseParameter("RuleID", ruleID);
			qpl.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, qpl);
		}
		#endregion // find-Methods

		#endregion // Methods
	}

	#endregion // WorkflowConditionsSet
}
