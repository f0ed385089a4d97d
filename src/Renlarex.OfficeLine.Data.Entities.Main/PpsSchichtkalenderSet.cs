using System;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	/// <summary>
	/// Represents a set of <see cref="PpsSchichtkalenderItem"/> objects.
	/// </summary>
	[Serializable]
	public class PpsSchichtkalenderSet : EntitySet<PpsSchichtkalenderItem> {
		#region Constuctors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtkalenderSet"/> class.
		/// </summary>
		public PpsSchichtkalenderSet() {}

		#endregion

		#region Properties

		/// <summary>
		/// Returns the type of the entity
		/// </summary>
		public override System.Type EntityType {
			get { return typeof(PpsSchichtkalenderItem); }
		}

		#endregion

		#region Methods

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtkalenderSet"/></returns>
		public static PpsSchichtkalenderSet Fetch(IEntityAdapter adapter, System.Int16 mandant) {
			// Defaults to a committed read. Only the parameterless-flag overload chooses the
			// snapshot mode, so callers that need uncommitted rows must use the three-argument
			// form.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtkalenderSet"/></returns>
		public static PpsSchichtkalenderSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot) {
			// The Mandant clause is the only filter, so the set holds every row of the client. An
			// empty set, not null, is the expected result when the client has no rows, as far as
			// the adapter returns one.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The field name is a literal here because this set has no field ID constants of its
			// own. It must match the item's Mandant field name, or the clause filters on a column
			// that does not exist.
			parameters.AddClauseParameter("Mandant", mandant);

			return PpsSchichtkalenderSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="parameters">List of parameters used to extend the Fetch operation.</param>
		/// <returns>An instance of <see cref="PpsSchichtkalenderSet"/></returns>
		public static PpsSchichtkalenderSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// All overloads end here, so any extra clause a caller adds to the parameters is
			// combined with nothing else by this class.
			return adapter.Fetch<PpsSchichtkalenderSet>(parameters);
		}

		/// <summary>
		/// Finds entity item from set by primary key..
		/// </summary>
		/// <param name="planId">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtkalenderItem"/> or <b>null</b> if none found.</returns>
		public PpsSchichtkalenderItem FindItem(System.String planId, System.Int16 mandant) {
			// The search runs over the items already loaded in this set and issues no database
			// query. A row saved by someone else after the fetch is not found.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals("PlanId", planId);
			properties.AddEquals("Mandant", mandant);
			// FindFirst returns the first match only. Because PlanId and Mandant are used as the
			// key, more than one match is not expected.
			return this.FindFirst(properties);
		}

		#endregion
	}
}
