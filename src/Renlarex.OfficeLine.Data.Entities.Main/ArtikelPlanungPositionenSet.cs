namespace Renlarex.OfficeLine.Data.Entities.Main {
	using System;
	using System.Diagnostics.CodeAnalysis;

	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// This is a set of the <see cref="ArtikelPlanungPositionenItem"/> object.
	/// </summary>
	[Serializable]
	public class ArtikelPlanungPositionenSet : EntitySet<ArtikelPlanungPositionenItem> {
		#region Constructors
		/// <summary>
		/// Create a new instance.
		/// </summary>
		public ArtikelPlanungPositionenSet() {
		}
		#endregion

		#region Properties
		/// <summary>
		/// Gets the set's entity type.
		/// </summary>
		public override Type EntityType {
			// Returns the item type, not the set type, so the adapter knows which rows the set
			// holds.
			get { return typeof(ArtikelPlanungPositionenItem); }
		}
		#endregion

		#region Operations

		#region Fetch

		/// <summary>
		/// Fetches a all instances of the <see cref="ArtikelPlanungPositionenSet"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="mandant">Mandant is a part of the primary key.</param>
		/// <returns>A filled instance of <see cref="ArtikelPlanungPositionenSet"/></returns>
		public static ArtikelPlanungPositionenSet Fetch(
				IEntityAdapter adapter,
				Int16 mandant) {
			// Defaults uncommittedSnapshot to false.
			return ArtikelPlanungPositionenSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a all instances of the <see cref="ArtikelPlanungPositionenSet"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="mandant">Mandant is a part of the primary key.</param>
		/// <param name="uncommittedSnapshot"><c>True</c> or <c>false</c> value will be used to set the UncommittedSnapshot 
		/// property of the returned <see cref="QueryParameterList"/>; this can be used to toggle whether or not, depending on 
		/// the data provider optimistic locks are allowed.</param>
		/// <returns>A filled instance of <see cref="ArtikelPlanungPositionenSet"/></returns>
		public static ArtikelPlanungPositionenSet Fetch(
				IEntityAdapter adapter,
				Int16 mandant,
				Boolean uncommittedSnapshot) {
			// Filters by tenant alone, so this loads every planning position of the tenant across
			// all plans.
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			// The literal "Mandant" must stay equal to
			// ArtikelPlanungPositionenItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return ArtikelPlanungPositionenSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a set of data based on the given query parameter list.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <returns>An object filled based on the specified <see cref="QueryParameterList"/>.</returns>
		public static new ArtikelPlanungPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// The new modifier hides the base set Fetch so this returns the typed set.
			return adapter.Fetch<ArtikelPlanungPositionenSet>(parameters);
		}

		/// <summary>
		/// Find an item in this collection.
		/// </summary>
		/// <param name="planPosID"><see cref="PlanPosID"/> is part of the primary key.</param>
		/// <param name="planID"><see cref="PlanID"/> is part of the primary key.</param>
		/// <param name="mandant"><see cref="Mandant"/> is part of the primary key.</param>
		/// <returns>A <see cref="ArtikelPlanungPositionenItem"/> object.</returns>
		public ArtikelPlanungPositionenItem FindItem(Int32 planPosID, Int32 planID, Int16 mandant) {
			// Searches only the items already loaded in this set, with no database query; every
			// predicate must match.
			var predicates = new PredicatePropertyCollection();
			predicates.AddEquals(ArtikelPlanungPositionenItem.PlanPosIDFieldID, planPosID);
			predicates.AddEquals(ArtikelPlanungPositionenItem.PlanIDFieldID, planID);
			predicates.AddEquals(ArtikelPlanungPositionenItem.MandantFieldID, mandant);
			// FindFirst returns the first match, and since the three values form the full key
			// there is at most one.
			return this.FindFirst(predicates);
		}


		/// <summary>
		/// Fetches all positions for the given key values.
		/// </summary>
		public static ArtikelPlanungPositionenSet Fetch(
				IEntityAdapter adapter,
				Int32 planID,
				Int16 mandant,
				Boolean uncommittedSnapshot) {
			// Narrows to one plan of one tenant, which is narrower than the tenant-only overload
			// above.
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			// Uses string literals where FindItem uses the field-ID constants; both must name the
			// same fields.
			parameters.AddClauseParameter("PlanID", planID);
			parameters.AddClauseParameter("Mandant", mandant);
			return ArtikelPlanungPositionenSet.Fetch(adapter, parameters);
		}

		#endregion

		#endregion
	}
}
