using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	/// <summary>
	/// A strongly typed entity collection of <see cref="BuchungsmatrixItem"/> instances.
	/// </summary>
	[System.SerializableAttribute()]
	public class BuchungsmatrixSet : EntitySet<BuchungsmatrixItem> {

		#region Create

		/// <summary>
		/// Initializes a new instance of <see cref="BuchungsmatrixSet"/>.
		/// </summary>
		public BuchungsmatrixSet() {
		}

		#endregion //Create

		#region Properties

		/// <summary>
		/// Gets the type of the entities in the collection.
		/// </summary>
		/// <value>The entity type.</value>
		public override System.Type EntityType { 
			get { return typeof(BuchungsmatrixItem); }
		}

		#endregion //Properties

		#region Object_Data_Provider

		/// <summary>
		/// Invokes <see cref="Fetch(IEntityAdapter, bool)"/> with false for the uncommitted snapshot flag.
		/// </summary>
		/// <param name="adapter">The adapter to be used for data access.</param>
		public static BuchungsmatrixSet Fetch(IEntityAdapter adapter) {
			// Reads only committed data; pass true to the next overload to see uncommitted changes
			// inside a transaction.
			return BuchungsmatrixSet.Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches all <see cref="BuchungsmatrixSet"/> instances.
		/// </summary>
		/// <param name="adapter">The adapter to be used for data access.</param>
		/// <param name="uncommittedSnapshot">When fetching in a transaction, indicates whether the query should return uncommitted data or not.</param>
		public static BuchungsmatrixSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {
			QueryParameterList args = new QueryParameterList();
			args.UncommittedSnapshot = uncommittedSnapshot;
			// No clause is added, so this fetches every matrix row.
			return BuchungsmatrixSet.Fetch(adapter, args);
		}

		/// <summary>
		/// Fetches the data from an external store using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter to be used for data access.</param>
		/// <param name="parameters">The parameters to be used to limit or otherwise augment the result set. To get all values, use an empty instance.</param>
		public static BuchungsmatrixSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// The parameter list is passed through unchanged; an empty list fetches every row.
			return (BuchungsmatrixSet)adapter.Fetch<BuchungsmatrixSet>(parameters);
		}

		#endregion //Object_Data_Provider 

		#region Object_Finder

		/// <summary>
		/// Finds the first instance of the <see cref="BuchungsmatrixItem"/> entity having the specified properties.
		/// </summary>
		/// <param name="sollKto">The SollKto.</param>
		/// <param name="sollArt">The SollArt.</param>
		/// <param name="habenKto">The HabenKto.</param>
		/// <param name="habenArt">The HabenArt.</param>
		/// <param name="opEingabe">The OpEingabe.</param>
		/// <param name="saldovortrag">The Saldovortrag.</param>
		public BuchungsmatrixItem FindItem(
				string sollKto,
				string sollArt,
				string habenKto,
				string habenArt,
				short opEingabe,
				bool saldovortrag) { 

			// Searches only the items already loaded into this set; nothing is fetched from the
			// store.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicateProperties = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicateProperties.AddEquals(
				@"SollKto",
				sollKto);
			predicateProperties.AddEquals(
				@"SollArt",
				sollArt);
			predicateProperties.AddEquals(
				@"HabenKto",
				habenKto);
			predicateProperties.AddEquals(
				@"HabenArt",
				habenArt);
			predicateProperties.AddEquals(
				@"OpEingabe",
				opEingabe);
			// Compares the flag as a bool; the match is settled by the predicate logic, while the
			// column stores -1 or 0 through the item setter.
			predicateProperties.AddEquals(
				@"Saldovortrag",
				saldovortrag);

			// Returns the first match only; the six fields together form the row key, so at most
			// one loaded item is expected to match.
			return this.FindFirst(predicateProperties);
		}

		#endregion //Object_Finder 

	} // class

} // namespace
