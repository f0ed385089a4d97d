using System;
using System.Linq;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region WorkflowRulesSet

	/// <summary>
	/// Represents a collection of <see cref="WorkflowRulesItem"/>.
	/// </summary>
	[Serializable()]
	public class WorkflowRulesSet : EntitySet<WorkflowRulesItem>
	{ 
		#region Initialization
		/// <summary>
		/// Initializes a new instance of the <see cref="WorkflowRulesSet"/> instance.
		/// </summary>
		public WorkflowRulesSet()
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
				return typeof(WorkflowRulesItem);
			}
		}

		#endregion // Overridden Properties

		#region Methods

		#region CRUD/S

		/// <summary>
		/// Fetch a instance of <see cref="WorkflowRulesSet"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that from which the instance of <see cref="WorkflowRulesSet"/> should be fetched.</param>
		/// <param name="mandant">The value to match.</param>
		/// <returns>An instance of the <see cref="WorkflowRulesSet"/> class.</returns>
		public static WorkflowRulesSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loads all rules of one Mandant from committed data.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetch a instance of <see cref="WorkflowRulesSet"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that should be used to fetch the wrapped data.</param>
		/// <param name="mandant">The value to match.</param>
		/// <param name="uncommittedSnapshot">A value indicating whether a committed or an uncommitted snapshot should be queried.</param>
		/// <returns>An instance of the <see cref="WorkflowRulesSet"/> class.</returns>
		public static WorkflowRulesSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();

			qpl.UncommittedSnapshot = uncommittedSnapshot;

			// A literal column name is used here instead of MandantFieldID, so a renamed column
			// must be changed in both places.
			qpl.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, qpl);
		}

		/// <summary>
		/// Fetch a instance of <see cref="WorkflowRulesSet"/> from the specified <see cref="IEntityAdapter"/> instance using the specified <see cref="QueryParameterList"/>.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> instance that from which the instance of <see cref="WorkflowRulesSet"/> should be fetched.</param>
		/// <param name="parameters">A <see cref="QueryParameterList"/> instance; the query parameters for fetching the data from the data source.</param>
		/// <returns>An instance of the <see cref="WorkflowRulesSet"/> class.</returns>
		public static WorkflowRulesSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<WorkflowRulesSet>(parameters);
		}
		#endregion // CRUD/S

		#region find-Methods

		/// <summary>
		/// Finds the first <see cref="WorkflowRulesItem"/> in the underlying collection matching the
		/// specified <see cref="WorkflowRulesItem"/>.
		/// </summary>
		/// <param name="ruleID">The value to match against the <b>RuleID</b> property of the underlying <see cref="IEntityCursor"/> instance.</param>
		/// <param name="mandant">The value to match against the <b>Mandant</b> property of the underlying <see cref="IEntityCursor"/> instance.</param>
		/// <returns>A reference to the load, uninitialized item if a match is found; otherwise, <b>null</b>.</returns>
		public WorkflowRulesItem FindItem(int ruleID, short mandant)
		{
			PredicatePropertyCollection ppc = new PredicatePropertyCollection();
		
			// The in-memory match uses both key parts, because a RuleID can repeat under another
			// Mandant.
			ppc.AddEquals("RuleID", ruleID);
			ppc.AddEquals("Mandant", mandant);
		
			// Returns null if this set holds no matching rule; it does not go back to the
			// database.
			return FindFirst(ppc);
		}

		#endregion // find-Methods

		#endregion // Methods
	}

	#endregion // WorkflowRulesSet
}
