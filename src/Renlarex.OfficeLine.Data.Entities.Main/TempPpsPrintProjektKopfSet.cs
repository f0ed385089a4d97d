using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Data set with a collection of <see cref="TempPpsPrintProjektKopfItem"/> objects.
	/// </summary>
	[Serializable]
	public class TempPpsPrintProjektKopfSet : EntitySet<TempPpsPrintProjektKopfItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintProjektKopfSet"/> class.
		/// </summary>
		///
		public TempPpsPrintProjektKopfSet() : base()
		{
		}
		///<summary>
		/// Gets the Type type.
		/// </summary>
		public override Type EntityType { get {return typeof(TempPpsPrintProjektKopfItem);}}
		///<summary>
		/// Static constructor method. Loads a <see cref="TempPpsPrintProjektKopfSet"/> collection with all data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		public static TempPpsPrintProjektKopfSet Fetch(IEntityAdapter adapter)
		{
			// Passing false keeps the default read as a committed read; callers who accept
			// uncommitted rows must use the overload that takes the flag.
			return Fetch(adapter, false);
		}
		///<summary>
		/// Static constructor method. Loads a <see cref="TempPpsPrintProjektKopfSet"/> collection with all data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="uncommittedSnapshot">A bool value describing whether the snapshot mode of the data query is &quot;uncommitted&quot;.</param>
		public static TempPpsPrintProjektKopfSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameter is added, so the query has no filter and loads every row of the
			// table, whatever key it has.
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		///<summary>
		/// Static constructor method. Loads a new <see cref="TempPpsPrintProjektKopfSet"/> collection with data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="parameters">The <see cref="QueryParameterList"/> object containing the parameters for the data query.</param>
		public static TempPpsPrintProjektKopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Query building and mapping are left to the adapter; this class only names the result
			// type, so the adapter must know how to fill this set.
			return adapter.Fetch<TempPpsPrintProjektKopfSet>(parameters);
		}
		/// <summary>
		/// Returns an Item from a <see cref="TempPpsPrintProjektKopfSet"/> selected by its key.
		/// </summary>
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <returns>An item of type <see cref="TempPpsPrintProjektKopfItem"/> meeting the search parameters or null if the item was not found.</returns>
		/// <example>
		/// <code>
		///		var adapter = DataAdapter.Current.AcquireEntityAdapter();
		///		var items = TempPpsPrintProjektKopfSet.Fetch(adapter);
		///		TempPpsPrintProjektKopfItem item = items.FindItem(/*...*/);
		///		if (item != null)
		///		{
		///			// ...
		///		}
		/// </code>
		/// </example>
		public TempPpsPrintProjektKopfItem FindItem(int connID)
		{
			// The lookup runs over the rows already loaded in memory, not against the database, so
			// a row stored after the fetch is not found. The column name is written as a string
			// here, so a renamed key column must be changed here as well.
			return FindFirst("ConnID", connID);
		}
	}
}
