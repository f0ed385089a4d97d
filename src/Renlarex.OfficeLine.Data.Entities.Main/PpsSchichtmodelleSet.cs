using System;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	/// <summary>
	/// Represents a set of <see cref="PpsSchichtmodelleItem"/> objects.
	/// </summary>
	[Serializable]
	public class PpsSchichtmodelleSet : EntitySet<PpsSchichtmodelleItem> {
		#region Constuctors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtmodelleSet"/> class.
		/// </summary>
		public PpsSchichtmodelleSet() {}

		#endregion

		#region Properties

		/// <summary>
		/// Returns the type of the entity
		/// </summary>
		public override System.Type EntityType {
			// Names the item type the adapter builds for each row.
			get { return typeof(PpsSchichtmodelleItem); }
		}

		#endregion

		#region Methods

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleSet"/></returns>
		public static PpsSchichtmodelleSet Fetch(IEntityAdapter adapter, System.Int16 mandant) {
			// Defaults to a committed read of all shift models of the client.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleSet"/></returns>
		public static PpsSchichtmodelleSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the client only. The literal must match
			// PpsSchichtmodelleItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);

			return PpsSchichtmodelleSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="parameters">List of parameters used to extend the Fetch operation.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleSet"/></returns>
		public static PpsSchichtmodelleSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Shared endpoint of the set fetch overloads.
			return adapter.Fetch<PpsSchichtmodelleSet>(parameters);
		}

		/// <summary>
		/// Finds entity item from set by primary key..
		/// </summary>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleItem"/> or <b>null</b> if none found.</returns>
		public PpsSchichtmodelleItem FindItem(System.String schichtmodellnummer, System.Int16 mandant) {
			// Searches the loaded items only, without a database query.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals("Schichtmodellnummer", schichtmodellnummer);
			properties.AddEquals("Mandant", mandant);
			// Returns null when no item matches.
			return this.FindFirst(properties);
		}

		#endregion
	}
}
