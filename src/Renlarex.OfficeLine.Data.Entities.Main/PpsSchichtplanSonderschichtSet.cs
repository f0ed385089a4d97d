using System;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	/// <summary>
	/// Represents a set of <see cref="PpsSchichtplanSonderschichtItem"/> objects.
	/// </summary>
	[Serializable]
	public class PpsSchichtplanSonderschichtSet : EntitySet<PpsSchichtplanSonderschichtItem> {
		#region Constuctors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtplanSonderschichtSet"/> class.
		/// </summary>
		public PpsSchichtplanSonderschichtSet() {}

		#endregion

		#region Properties

		/// <summary>
		/// Returns the type of the entity
		/// </summary>
		public override System.Type EntityType {
			// Names the item type the adapter builds for each row.
			get { return typeof(PpsSchichtplanSonderschichtItem); }
		}

		#endregion

		#region Methods

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanSonderschichtSet"/></returns>
		public static PpsSchichtplanSonderschichtSet Fetch(IEntityAdapter adapter, System.Int16 mandant) {
			// Defaults to a committed read.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanSonderschichtSet"/></returns>
		public static PpsSchichtplanSonderschichtSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the client only, so special shifts of all resources and days are loaded
			// together.
			parameters.AddClauseParameter("Mandant", mandant);

			return PpsSchichtplanSonderschichtSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches all instances from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="parameters">List of parameters used to extend the Fetch operation.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanSonderschichtSet"/></returns>
		public static PpsSchichtplanSonderschichtSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Shared endpoint of the set fetch overloads.
			return adapter.Fetch<PpsSchichtplanSonderschichtSet>(parameters);
		}

		/// <summary>
		/// Finds entity item from set by primary key..
		/// </summary>
		/// <param name="plantag">Part of unique identifier.</param>
		/// <param name="ressourcenummer">Part of unique identifier.</param>
		/// <param name="ressourcetyp">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtplanSonderschichtItem"/> or <b>null</b> if none found.</returns>
		public PpsSchichtplanSonderschichtItem FindItem(System.DateTime plantag, System.String ressourcenummer, System.String ressourcetyp, System.Int16 mandant) {
			// Searches in memory. The field names here follow the item's spelling "Plantag".
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals("Plantag", plantag);
			properties.AddEquals("Ressourcenummer", ressourcenummer);
			properties.AddEquals("Ressourcetyp", ressourcetyp);
			properties.AddEquals("Mandant", mandant);
			// Returns null when no item matches.
			return this.FindFirst(properties);
		}

		#endregion
	}
}
