using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <remarks>
	/// <p>Represents a record set of <see cref="BelegartenWorkflowItem">BelegartenWorkflowItem</see> entities.</p>
	/// </remarks>
	[Serializable]
	public class BelegartenWorkflowSet : EntitySet<BelegartenWorkflowItem>
	{
		#region Construction

		/// <summary>
		/// Initializes a new instance of the <strong>BelegartenWorkflowSet</strong> class.
		/// </summary>
		public BelegartenWorkflowSet() : base()
		{
		}
		#endregion // Construction

		#region Public Properties

		/// <summary>
		/// Returns a type that represents entity type of this class.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(BelegartenWorkflowItem); }
		}

		#endregion // Public Properties

		#region Public Methods

		/// <summary>
		/// Fetch all <b>BelegartenWorkflowItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="mandant">Value assigned to the Mandant field.</param>
		/// <returns>Returns an instance of the <b>BelegartenWorkflowSet</b> class.</returns>
		public static BelegartenWorkflowSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// The default read passes uncommittedSnapshot as false.
			return (Fetch(adapter, mandant, false));
		}

		/// <summary>
		/// Fetch all <b>BelegartenWorkflowItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="mandant">Value assigned to the Mandant field.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> [uncommitted snapshot].</param>
		/// <returns>Returns an instance of the <b>BelegartenWorkflowSet</b> class.</returns>
		public static BelegartenWorkflowSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Loads all allowed follow-up type rows of one Mandant.
			parameters.AddClauseParameter(BelegartenWorkflowItem.MandantFieldID, mandant);
			return (Fetch(adapter, parameters));
		}

		/// <summary>
		/// Fetch all <b>BelegartenWorkflowItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="parameters">Instance of the <see cref="QueryParameterList">QueryParameterList</see> class.</param>
		/// <returns>Returns an instance of the <b>BelegartenWorkflowSet</b> class.</returns>
		public static BelegartenWorkflowSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds the whole set from these parameters.
			return (adapter.Fetch<BelegartenWorkflowSet>(parameters));
		}

		/// <summary>
		/// Looks for the <see cref="BelegartenWorkflowItem"/> having the specified primary key field values.
		/// </summary>
		/// <param name="belegart">Primary key value.</param>
		/// <param name="folgebelegart">Primary key value.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <param name="erfassungstyp">Primary key value.</param>
		/// <returns>Returns an instance of the <see cref="BelegartenWorkflowItem"/> class.</returns>
		public BelegartenWorkflowItem FindItem(string belegart, string folgebelegart, short mandant, short erfassungstyp)
		{
			// FindItem searches the rows already loaded and matches all four key columns.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals(BelegartenWorkflowItem.BelegartFieldID, belegart);
			predicateProperties.AddEquals(BelegartenWorkflowItem.FolgebelegartFieldID, folgebelegart);
			predicateProperties.AddEquals(BelegartenWorkflowItem.MandantFieldID, mandant);
			predicateProperties.AddEquals(BelegartenWorkflowItem.ErfassungstypFieldID, erfassungstyp);
			// Returns null when nothing matches, through the "as" cast.
			return (FindFirst(predicateProperties));
		}
		#endregion // Public Methods
	} // BelegartenWorkflowSet entity item set definition
} // Renlarex.OfficeLine.Data.Entities.Main namespace
