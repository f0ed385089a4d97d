using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	/// <summary>
	/// A strongly typed entity collection of <see cref="BuchungsimportSpaltenItem"/> instances.
	/// </summary>
	[System.SerializableAttribute()]
	public class BuchungsimportSpaltenSet : EntitySet<BuchungsimportSpaltenItem> {

		#region Create

		/// <summary>
		/// Initializes a new instance of <see cref="BuchungsimportSpaltenSet"/>.
		/// </summary>
		public BuchungsimportSpaltenSet() {
		}

		#endregion //Create

		#region Properties

		/// <summary>
		/// Gets the type of the entities in the collection.
		/// </summary>
		/// <value>The entity type.</value>
		public override System.Type EntityType { 
			get { return typeof(BuchungsimportSpaltenItem); }
		}

		#endregion //Properties

		#region Object_Data_Provider

		/// <summary>
		/// Invokes <see cref="Fetch(IEntityAdapter, bool)"/> with false for the uncommitted snapshot flag.
		/// </summary>
		/// <param name="adapter">The adapter to be used for data access.</param>
		public static BuchungsimportSpaltenSet Fetch(IEntityAdapter adapter) {
			// Reads only committed data; use the two-argument overload inside a transaction that
			// must see its own pending changes.
			return BuchungsimportSpaltenSet.Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches all <see cref="BuchungsimportSpaltenSet"/> instances.
		/// </summary>
		/// <param name="adapter">The adapter to be used for data access.</param>
		/// <param name="uncommittedSnapshot">When fetching in a transaction, indicates whether the query should return uncommitted data or not.</param>
		public static BuchungsimportSpaltenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {
			QueryParameterList args = new QueryParameterList();
			// Has effect only when the adapter runs inside a transaction; outside one there is no
			// uncommitted data to read.
			args.UncommittedSnapshot = uncommittedSnapshot;
			return BuchungsimportSpaltenSet.Fetch(adapter, args);
		}

		/// <summary>
		/// Fetches the data from an external store using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter to be used for data access.</param>
		/// <param name="parameters">The parameters to be used to limit or otherwise augment the result set. To get all values, use an empty instance.</param>
		public static BuchungsimportSpaltenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// An empty parameter list fetches every row of every import definition.
			return (BuchungsimportSpaltenSet)adapter.Fetch<BuchungsimportSpaltenSet>(parameters);
		}

		#endregion //Object_Data_Provider 

		#region Object_Finder

		/// <summary>
		/// Finds the first instance of the <see cref="BuchungsimportSpaltenItem"/> entity having the specified properties.
		/// </summary>
		/// <param name="importdefinition">The importdefinition.</param>
		/// <param name="spalte">The Spalte.</param>
		public BuchungsimportSpaltenItem FindItem(
				string importdefinition,
				short spalte) { 

			// Searches only the items already loaded into this set and does not query the store.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicateProperties = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicateProperties.AddEquals(
				@"Importdefinition",
				importdefinition);
			// Both name and column must match; an importdefinition with no item for this column
			// yields whatever FindFirst returns when nothing matches.
			predicateProperties.AddEquals(
				@"Spalte",
				spalte);

			return this.FindFirst(predicateProperties);
		}

		#endregion //Object_Finder 

		#region Object_Finder

		/// <summary>
		/// Fetches all instances of the <see cref="BuchungsimportSpaltenItem"/> entity having the specified properties.
		/// </summary>
		/// <param name="adapter">The adapter to be used for data access.</param>
		/// <param name="importdefinition">The importdefinition.</param>
		/// <param name="uncommittedSnapshot">When fetching in a transaction, indicates whether the query should return uncommitted data or not.</param>
		public static BuchungsimportSpaltenSet Fetch(
				IEntityAdapter adapter,
				string importdefinition,
				bool uncommittedSnapshot) {

			QueryParameterList args = new QueryParameterList();
			args.UncommittedSnapshot = uncommittedSnapshot;

			// Filters on the import definition alone, so the result holds all its columns, one
			// item per Spalte.
			args.AddClauseParameter(
				@"Importdefinition",
				importdefinition);

			return Fetch(adapter, args);
		}
		#endregion //Object_Finder 

	} // class

} // namespace
