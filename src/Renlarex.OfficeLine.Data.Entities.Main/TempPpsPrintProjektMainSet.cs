using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Data set with a collection of <see cref="TempPpsPrintProjektMainItem"/> objects.
	/// </summary>
	[Serializable]
	public class TempPpsPrintProjektMainSet : EntitySet<TempPpsPrintProjektMainItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintProjektMainSet"/> class.
		/// </summary>
		///
		public TempPpsPrintProjektMainSet() : base()
		{
		}
		///<summary>
		/// Gets the Type type.
		/// </summary>
		public override Type EntityType { get {return typeof(TempPpsPrintProjektMainItem);}}
		///<summary>
		/// Static constructor method. Loads a <see cref="TempPpsPrintProjektMainSet"/> collection with all data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		public static TempPpsPrintProjektMainSet Fetch(IEntityAdapter adapter)
		{
			// The default is a committed read; the same pattern is used in every set here.
			return Fetch(adapter, false);
		}
		///<summary>
		/// Static constructor method. Loads a <see cref="TempPpsPrintProjektMainSet"/> collection with all data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="uncommittedSnapshot">A bool value describing whether the snapshot mode of the data query is &quot;uncommitted&quot;.</param>
		public static TempPpsPrintProjektMainSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause is added, so every row of the table is loaded, whatever its ConnID.
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		///<summary>
		/// Static constructor method. Loads a new <see cref="TempPpsPrintProjektMainSet"/> collection with data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="parameters">The <see cref="QueryParameterList"/> object containing the parameters for the data query.</param>
		public static TempPpsPrintProjektMainSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This is the overload that both shorter Fetch forms end in.
			return adapter.Fetch<TempPpsPrintProjektMainSet>(parameters);
		}
		/// <summary>
		/// Returns an Item from a <see cref="TempPpsPrintProjektMainSet"/> selected by its key.
		/// </summary>
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		/// <returns>An item of type <see cref="TempPpsPrintProjektMainItem"/> meeting the search parameters or null if the item was not found.</returns>
		/// <example>
		/// <code>
		///		var adapter = DataAdapter.Current.AcquireEntityAdapter();
		///		var items = TempPpsPrintProjektMainSet.Fetch(adapter);
		///		TempPpsPrintProjektMainItem item = items.FindItem(/*...,...*/);
		///		if (item != null)
		///		{
		///			// ...
		///		}
		/// </code>
		/// </example>
		public TempPpsPrintProjektMainItem FindItem(int connID, int id)
		{
			// Both key parts must match; a row that matches only ConnID is not returned.
			var properties = new PredicatePropertyCollection();
			properties.AddEquals("ConnID", connID);
			properties.AddEquals("Id", id);
			// FindFirst searches the rows already loaded in memory and returns the first match, or
			// null if none match.
			return FindFirst(properties);
		}
	}
}
