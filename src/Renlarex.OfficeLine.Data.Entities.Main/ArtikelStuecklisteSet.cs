namespace Renlarex.OfficeLine.Data.Entities.Main {
	using System;
	using System.Diagnostics.CodeAnalysis;

	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// This is a set of the <see cref="ArtikelStuecklisteItem"/> object.
	/// </summary>
	[Serializable]
	public class ArtikelStuecklisteSet : EntitySet<ArtikelStuecklisteItem> {
		#region Constructors
		/// <summary>
		/// Create a new instance.
		/// </summary>
		public ArtikelStuecklisteSet() {
		}
		#endregion

		#region Properties
		/// <summary>
		/// Gets the set's entity type.
		/// </summary>
		public override Type EntityType {
			// Returns the item type, not the set type, so the adapter knows which rows the set
			// holds.
			get { return typeof(ArtikelStuecklisteItem); }
		}
		#endregion

		#region Operations

		#region Fetch

		/// <summary>
		/// Fetches a all instances of the <see cref="ArtikelStuecklisteSet"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="mandant">Mandant is a part of the primary key.</param>
		/// <returns>A filled instance of <see cref="ArtikelStuecklisteSet"/></returns>
		public static ArtikelStuecklisteSet Fetch(
				IEntityAdapter adapter,
				Int16 mandant) {
			// Defaults uncommittedSnapshot to false.
			return ArtikelStuecklisteSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a all instances of the <see cref="ArtikelStuecklisteSet"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="mandant">Mandant is a part of the primary key.</param>
		/// <param name="uncommittedSnapshot"><c>True</c> or <c>false</c> value will be used to set the UncommittedSnapshot 
		/// property of the returned <see cref="QueryParameterList"/>; this can be used to toggle whether or not, depending on 
		/// the data provider optimistic locks are allowed.</param>
		/// <returns>A filled instance of <see cref="ArtikelStuecklisteSet"/></returns>
		public static ArtikelStuecklisteSet Fetch(
				IEntityAdapter adapter,
				Int16 mandant,
				Boolean uncommittedSnapshot) {
			// Filters by tenant alone, so this loads the lines of every bill of materials of that
			// tenant.
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter("Mandant", mandant);
			return ArtikelStuecklisteSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a set of data based on the given query parameter list.
		/// </summary>
		/// <param name="adapter">The entity adapter used to process the query.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <returns>An object filled based on the specified <see cref="QueryParameterList"/>.</returns>
		public static new ArtikelStuecklisteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// The new modifier hides the base set Fetch so this returns the typed set.
			return adapter.Fetch<ArtikelStuecklisteSet>(parameters);
		}

		/// <summary>
		/// Find an item in this collection.
		/// </summary>
		/// <param name="stueckliste"><see cref="Stueckliste"/> is part of the primary key.</param>
		/// <param name="element"><see cref="Element"/> is part of the primary key.</param>
		/// <param name="mandant"><see cref="Mandant"/> is part of the primary key.</param>
		/// <param name="auspraegungID"><see cref="AuspraegungID"/> is part of the primary key.</param>
		/// <returns>A <see cref="ArtikelStuecklisteItem"/> object.</returns>
		public ArtikelStuecklisteItem FindItem(System.String stueckliste, System.String element, Int16 mandant, Int32 auspraegungID) {
			// Searches only the items already loaded in this set; all four key parts must match.
			var predicates = new PredicatePropertyCollection();
			predicates.AddEquals(ArtikelStuecklisteItem.StuecklisteFieldID, stueckliste);
			predicates.AddEquals(ArtikelStuecklisteItem.ElementFieldID, element);
			predicates.AddEquals(ArtikelStuecklisteItem.MandantFieldID, mandant);
			predicates.AddEquals(ArtikelStuecklisteItem.AuspraegungIDFieldID, auspraegungID);
			// FindFirst returns the first match, and since the four values form the full key there
			// is at most one.
			return this.FindFirst(predicates);
		}


		/// <summary>
		/// Fetches all positions for the given key values.
		/// </summary>
		public static ArtikelStuecklisteSet Fetch(
				IEntityAdapter adapter,
				System.String stueckliste,
				Int16 mandant,
				Boolean uncommittedSnapshot) {
			// Filters by one bill of materials and tenant, so the result holds every Element and
			// AuspraegungID line of that bill.
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			// The literal "Stueckliste" must stay equal to
			// ArtikelStuecklisteItem.StuecklisteFieldID.
			parameters.AddClauseParameter("Stueckliste", stueckliste);
			parameters.AddClauseParameter("Mandant", mandant);
			return ArtikelStuecklisteSet.Fetch(adapter, parameters);
		}

		#endregion

		#endregion
	}
}
