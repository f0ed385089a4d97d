namespace Renlarex.OfficeLine.Data.Entities.Main {
	using System;
	using System.Diagnostics.CodeAnalysis;

	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// This is a set of the <see cref="ArtikelPlanungItem"/> object.
	/// </summary>
	[Serializable]
	public class ArtikelPlanungSet : EntitySet<ArtikelPlanungItem> {
		#region Constructors
		/// <summary>
		/// Create a new instance.
		/// </summary>
		public ArtikelPlanungSet() {
		}
		#endregion

		#region Properties
		/// <summary>
		/// Gets the set's entity type.
		/// </summary>
		public override Type EntityType {
			get { return typeof(ArtikelPlanungItem); }
		}
		#endregion

		#region Operations

		#region Fetch

		/// <summary>
		/// Fetches a all instances of the <see cref="ArtikelPlanungSet"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="mandant">Mandant is a part of the primary key.</param>
		/// <returns>A filled instance of <see cref="ArtikelPlanungSet"/></returns>
		public static ArtikelPlanungSet Fetch(
				IEntityAdapter adapter,
				Int16 mandant) {
			// Defaults uncommittedSnapshot to false.
			return ArtikelPlanungSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a all instances of the <see cref="ArtikelPlanungSet"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="mandant">Mandant is a part of the primary key.</param>
		/// <param name="uncommittedSnapshot"><c>True</c> or <c>false</c> value will be used to set the UncommittedSnapshot 
		/// property of the returned <see cref="QueryParameterList"/>; this can be used to toggle whether or not, depending on 
		/// the data provider optimistic locks are allowed.</param>
		/// <returns>A filled instance of <see cref="ArtikelPlanungSet"/></returns>
		public static ArtikelPlanungSet Fetch(
				IEntityAdapter adapter,
				Int16 mandant,
				Boolean uncommittedSnapshot) {
			// Filters by tenant alone, so this loads every plan of that tenant.
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			// The literal "Mandant" must match the field name used by ArtikelPlanungItem.
			parameters.AddClauseParameter("Mandant", mandant);
			return ArtikelPlanungSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a set of data based on the given query parameter list.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <returns>An object filled based on the specified <see cref="QueryParameterList"/>.</returns>
		public static new ArtikelPlanungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// The new modifier hides the base set Fetch so this returns the typed set.
			return adapter.Fetch<ArtikelPlanungSet>(parameters);
		}

		/// <summary>
		/// Find an item in this collection.
		/// </summary>
		/// <param name="planID"><see cref="PlanID"/> is part of the primary key.</param>
		/// <param name="mandant"><see cref="Mandant"/> is part of the primary key.</param>
		/// <returns>A <see cref="ArtikelPlanungItem"/> object.</returns>
		public ArtikelPlanungItem FindItem(Int32 planID, Int16 mandant) {
			// Searches only the items already loaded in this set; both key parts must match.
			var predicates = new PredicatePropertyCollection();
			// Literal field names are used here, so renaming a field requires updating these
			// strings by hand.
			predicates.AddEquals("PlanID", planID);
			predicates.AddEquals("Mandant", mandant);
			// FindFirst returns the first item whose PlanID and Mandant both match.
			return this.FindFirst(predicates);
		}

		#endregion

		#endregion
	}
}
