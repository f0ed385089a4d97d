namespace Renlarex.OfficeLine.Data.Entities.Main {
	using System;
	using System.Diagnostics.CodeAnalysis;

	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// This is a set of the <see cref="ArtikelItem"/> object.
	/// </summary>
	[Serializable]
	public class ArtikelSet : EntitySet<ArtikelItem> {
		#region Constructors
		/// <summary>
		/// Create a new instance.
		/// </summary>
		public ArtikelSet() {
		}
		#endregion

		#region Properties
		/// <summary>
		/// Gets the set's entity type.
		/// </summary>
		public override Type EntityType {
			get { return typeof(ArtikelItem); }
		}
		#endregion

		#region Operations

		#region Fetch

		/// <summary>
		/// Fetches a all instances of the <see cref="ArtikelSet"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="mandant">Mandant is a part of the primary key.</param>
		/// <returns>A filled instance of <see cref="ArtikelSet"/></returns>
		public static ArtikelSet Fetch(
				IEntityAdapter adapter,
				Int16 mandant) {
			// Defaults uncommittedSnapshot to false.
			return ArtikelSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a all instances of the <see cref="ArtikelSet"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="mandant">Mandant is a part of the primary key.</param>
		/// <param name="uncommittedSnapshot"><c>True</c> or <c>false</c> value will be used to set the UncommittedSnapshot 
		/// property of the returned <see cref="QueryParameterList"/>; this can be used to toggle whether or not, depending on 
		/// the data provider optimistic locks are allowed.</param>
		/// <returns>A filled instance of <see cref="ArtikelSet"/></returns>
		public static ArtikelSet Fetch(
				IEntityAdapter adapter,
				Int16 mandant,
				Boolean uncommittedSnapshot) {
			// Filters by tenant alone, so this can load the tenant's whole article table.
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			// The literal "Mandant" must match the field name used by ArtikelItem.
			parameters.AddClauseParameter("Mandant", mandant);
			return ArtikelSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a set of data based on the given query parameter list.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <returns>An object filled based on the specified <see cref="QueryParameterList"/>.</returns>
		public static new ArtikelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// The new modifier hides the base set Fetch so this returns the typed set.
			return adapter.Fetch<ArtikelSet>(parameters);
		}

		/// <summary>
		/// Find an item in this collection.
		/// </summary>
		/// <param name="artikelnummer"><see cref="Artikelnummer"/> is part of the primary key.</param>
		/// <param name="mandant"><see cref="Mandant"/> is part of the primary key.</param>
		/// <returns>A <see cref="ArtikelItem"/> object.</returns>
		public ArtikelItem FindItem(String artikelnummer, Int16 mandant) {
			// Searches only the items already loaded in this set; it does not query the database.
			var predicates = new PredicatePropertyCollection();
			// The article number is matched with AddEquals exactly as passed; nothing here trims
			// it or changes its case.
			predicates.AddEquals("Artikelnummer", artikelnummer);
			predicates.AddEquals("Mandant", mandant);
			// FindFirst returns the first item matching both the article number and the tenant.
			return this.FindFirst(predicates);
		}

		#endregion

		#endregion
	}
}
