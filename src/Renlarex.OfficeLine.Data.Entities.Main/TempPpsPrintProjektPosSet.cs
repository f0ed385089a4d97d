using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Data set with a collection of <see cref="TempPpsPrintProjektPosItem"/> objects.
	/// </summary>
	[Serializable]
	public class TempPpsPrintProjektPosSet : EntitySet<TempPpsPrintProjektPosItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintProjektPosSet"/> class.
		/// </summary>
		///
		public TempPpsPrintProjektPosSet() : base()
		{
		}
		///<summary>
		/// Gets the Type type.
		/// </summary>
		public override Type EntityType { get {return typeof(TempPpsPrintProjektPosItem);}}
		///<summary>
		/// Static constructor method. Loads a <see cref="TempPpsPrintProjektPosSet"/> collection with all data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		public static TempPpsPrintProjektPosSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}
		///<summary>
		/// Static constructor method. Loads a <see cref="TempPpsPrintProjektPosSet"/> collection with all data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="uncommittedSnapshot">A bool value describing whether the snapshot mode of the data query is &quot;uncommitted&quot;.</param>
		public static TempPpsPrintProjektPosSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		///<summary>
		/// Static constructor method. Loads a new <see cref="TempPpsPrintProjektPosSet"/> collection with data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="parameters">The <see cref="QueryParameterList"/> object containing the parameters for the data query.</param>
		public static TempPpsPrintProjektPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintProjektPosSet>(parameters);
		}
		/// <summary>
		/// Returns an Item from a <see cref="TempPpsPrintProjektPosSet"/> selected by its key.
		/// </summary>
		/// <param name="connID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="id"> An Int32 identifying the Primary Key column .</param>
		/// <returns>An item of type <see cref="TempPpsPrintProjektPosItem"/> meeting the search parameters or null if the item was not found.</returns>
		/// <example>
		/// <code>
		///		var adapter = DataAdapter.Current.AcquireEntityAdapter();
		///		var items = TempPpsPrintProjektPosSet.Fetch(adapter);
		///		TempPpsPrintProjektPosItem item = items.FindItem(/*...,...*/);
		///		if (item != null)
		///		{
		///			// ...
		///		}
		/// </code>
		/// </example>
		public TempPpsPrintProjektPosItem FindItem(int connID, int id)
		{
			// This matches the two key parts against the rows already loaded in memory.
			var properties = new PredicatePropertyCollection();
			properties.AddEquals("ConnID", connID);
			properties.AddEquals("Id", id);
			// The first match is returned, or null if there is none.
			return FindFirst(properties);
		}
	}
}
