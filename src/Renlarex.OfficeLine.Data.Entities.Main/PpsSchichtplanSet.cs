using System;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	/// <summary>
	/// Represents a set of <see cref="PpsSchichtplanItem"/> objects.
	/// </summary>
	[Serializable]
	public class PpsSchichtplanSet : EntitySet<PpsSchichtplanItem> {
		#region Constuctors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtplanSet"/> class.
		/// </summary>
		public PpsSchichtplanSet() {}

		#endregion

		#region Properties

		/// <summary>
		/// Returns the type of the entity
		/// </summary>
		public override System.Type EntityType {
			// Names the item type the adapter builds for each row.
			get { return typeof(PpsSchichtplanItem); }
		}

		#endregion

		#region Methods

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanSet"/></returns>
		public static PpsSchichtplanSet Fetch(IEntityAdapter adapter, System.Int16 mandant) {
			// Defaults to a committed read.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanSet"/></returns>
		public static PpsSchichtplanSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the client only, so every plan and every day are loaded together. Narrow
			// them with the parameter-list overload.
			parameters.AddClauseParameter("Mandant", mandant);

			return PpsSchichtplanSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="parameters">List of parameters used to extend the Fetch operation.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanSet"/></returns>
		public static PpsSchichtplanSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Shared endpoint of the set fetch overloads.
			return adapter.Fetch<PpsSchichtplanSet>(parameters);
		}

		/// <summary>
		/// Finds entity item from set by primary key..
		/// </summary>
		/// <param name="planId">Part of unique identifier.</param>
		/// <param name="planTag">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanItem"/> or <b>null</b> if none found.</returns>
		public PpsSchichtplanItem FindItem(System.String planId, System.DateTime planTag, System.Int16 mandant) {
			// Searches in memory. PlanTag must equal the stored DateTime exactly, including its
			// time portion.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals("PlanId", planId);
			properties.AddEquals("PlanTag", planTag);
			properties.AddEquals("Mandant", mandant);
			// Returns null when no item matches.
			return this.FindFirst(properties);
		}

		#endregion
	}
}
