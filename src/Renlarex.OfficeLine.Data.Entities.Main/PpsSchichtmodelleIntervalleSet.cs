using System;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	/// <summary>
	/// Represents a set of <see cref="PpsSchichtmodelleIntervalleItem"/> objects.
	/// </summary>
	[Serializable]
	public class PpsSchichtmodelleIntervalleSet : EntitySet<PpsSchichtmodelleIntervalleItem> {
		#region Constuctors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtmodelleIntervalleSet"/> class.
		/// </summary>
		public PpsSchichtmodelleIntervalleSet() {}

		#endregion

		#region Properties

		/// <summary>
		/// Returns the type of the entity
		/// </summary>
		public override System.Type EntityType {
			// Names the item type the adapter builds for each row of this set.
			get { return typeof(PpsSchichtmodelleIntervalleItem); }
		}

		#endregion

		#region Methods

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleIntervalleSet"/></returns>
		public static PpsSchichtmodelleIntervalleSet Fetch(IEntityAdapter adapter, System.Int16 mandant) {
			// Defaults to a committed read of all intervals of the client.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleIntervalleSet"/></returns>
		public static PpsSchichtmodelleIntervalleSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the client only, so the intervals of every shift model are loaded
			// together. Narrow by Schichtmodellnummer with the parameter-list overload.
			parameters.AddClauseParameter("Mandant", mandant);

			return PpsSchichtmodelleIntervalleSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="parameters">List of parameters used to extend the Fetch operation.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleIntervalleSet"/></returns>
		public static PpsSchichtmodelleIntervalleSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Shared endpoint of the overloads. Extra clauses passed in by callers reach the
			// adapter unchanged.
			return adapter.Fetch<PpsSchichtmodelleIntervalleSet>(parameters);
		}

		/// <summary>
		/// Finds entity item from set by primary key..
		/// </summary>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="intervallbeginn">Part of unique identifier.</param>
		/// <param name="intervallende">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleIntervalleItem"/> or <b>null</b> if none found.</returns>
		public PpsSchichtmodelleIntervalleItem FindItem(System.String schichtmodellnummer, System.String intervallbeginn, System.String intervallende, System.Int16 mandant) {
			// Searches only the items already in memory. All four key parts must match, including
			// the exact text of begin and end.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals("Schichtmodellnummer", schichtmodellnummer);
			properties.AddEquals("Intervallbeginn", intervallbeginn);
			properties.AddEquals("Intervallende", intervallende);
			properties.AddEquals("Mandant", mandant);
			// Returns the first match, or null when none matches, as its documentation states.
			return this.FindFirst(properties);
		}

		#endregion
	}
}
