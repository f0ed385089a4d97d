using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	/// <summary>
	/// A strongly typed entity collection of <see cref="BuchungsjournalItem"/> instances.
	/// </summary>
	[System.SerializableAttribute()]
	public class BuchungsjournalSet : EntitySet<BuchungsjournalItem> {

		#region Create

		/// <summary>
		/// Initializes a new instance of <see cref="BuchungsjournalSet"/>.
		/// </summary>
		public BuchungsjournalSet() {
		}

		#endregion //Create

		#region Properties

		/// <summary>
		/// Gets the type of the entities in the collection.
		/// </summary>
		/// <value>The entity type.</value>
		public override System.Type EntityType { 
			get { return typeof(BuchungsjournalItem); }
		}

		#endregion //Properties

		#region Object_Data_Provider

		/// <summary>
		/// Invokes <see cref="Fetch(IEntityAdapter, short, bool)"/> with false for the uncommitted snapshot flag.
		/// </summary>
		/// <param name="adapter">The adapter to be used for data access.</param>
		public static BuchungsjournalSet Fetch(IEntityAdapter adapter, short mandant) {
			// Reads only committed data for the given mandant.
			return BuchungsjournalSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches all <see cref="BuchungsjournalItem"/> instances of the specified mandant.
		/// </summary>
		/// <param name="adapter">The adapter to be used for data access.</param>
		/// <param name="uncommittedSnapshot">When fetching in a transaction, indicates whether the query should return uncommitted data or not.</param>
		public static BuchungsjournalSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
			QueryParameterList args = new QueryParameterList();
			args.UncommittedSnapshot = uncommittedSnapshot;
			// The filter name is a literal here instead of BuchungsjournalItem.MandantFieldID;
			// both must stay equal to the column name or the filter stops matching.
			args.AddClauseParameter("Mandant", mandant);
			return BuchungsjournalSet.Fetch(adapter, args);
		}

		/// <summary>
		/// Fetches the data from an external store using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter to be used for data access.</param>
		/// <param name="parameters">The parameters to be used to limit or otherwise augment the result set. To get all values, use an empty instance.</param>
		public static BuchungsjournalSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// The parameter list is passed through unchanged; an empty list fetches every row of
			// every mandant.
			return (BuchungsjournalSet)adapter.Fetch<BuchungsjournalSet>(parameters);
		}

		#endregion //Object_Data_Provider 

		#region Finder

		/// <summary>
		/// Finds the first instance of <see cref="BuchungsjournalItem"/> with the specified criteria.
		/// </summary>
		/// <param name="iD">The iD.</param>
		public BuchungsjournalItem FindItem(int iD) { 
			// Searches only the items already loaded into this set and never queries the store; it
			// returns whatever FindFirst yields when no item has this ID.
			return this.FindFirst("ID", iD);
		}

		#endregion //Finder 

	} // class

} // namespace
