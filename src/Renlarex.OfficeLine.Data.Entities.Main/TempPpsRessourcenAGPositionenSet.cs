using System;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Data set with a collection of <see cref="TempPpsRessourcenAGPositionenItem"/> objects.
	/// </summary>
	[Serializable]
	public class TempPpsRessourcenAGPositionenSet : EntitySet<TempPpsRessourcenAGPositionenItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsRessourcenAGPositionenSet"/> class.
		/// </summary>
		///
		public TempPpsRessourcenAGPositionenSet() : base()
		{
		}
		///<summary>
		/// Gets the Type type.
		/// </summary>
		public override Type EntityType { get {return typeof(TempPpsRessourcenAGPositionenItem);}}
		///<summary>
		/// Static constructor method. Loads a <see cref="TempPpsRessourcenAGPositionenSet"/> collection with all data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="mandant">The value to be compared with the value of the data item in the Mandant column.</param>
		public static TempPpsRessourcenAGPositionenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Loading this set always needs a Mandant, so the whole table is never loaded at once.
			return Fetch(adapter, mandant, false);
		}
		///<summary>
		/// Static constructor method. Loads a <see cref="TempPpsRessourcenAGPositionenSet"/> collection with all data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="mandant">The value to be compared with the value of the data item in the Mandant column.</param>
		///<param name="uncommittedSnapshot">A bool value describing whether the snapshot mode of the data query is &quot;uncommitted&quot;.</param>
		public static TempPpsRessourcenAGPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only clause, so the rows for every ConnId and PosID of that Mandant
			// are returned.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		///<summary>
		/// Static constructor method. Loads a new <see cref="TempPpsRessourcenAGPositionenSet"/> collection with data items in the data storage.
		///</summary>
		///<param name="adapter">The <see cref="IEntityAdapter"/> object of the data basis.</param>
		///<param name="parameters">The <see cref="QueryParameterList"/> object containing the parameters for the data query.</param>
		public static TempPpsRessourcenAGPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// This is where both mandant overloads end up.
			return adapter.Fetch<TempPpsRessourcenAGPositionenSet>(parameters);
		}
		/// <summary>
		/// Returns an Item from a <see cref="TempPpsRessourcenAGPositionenSet"/> selected by its key.
		/// </summary>
		/// <param name="connId"> An Int32 identifying the Primary Key column .</param>
		/// <param name="belAGPosID"> An Int32 identifying the Primary Key column .</param>
		/// <param name="mandant"> An Int16 identifying the Primary Key column .</param>
		/// <param name="posID"> An Int32 identifying the Primary Key column .</param>
		/// <returns>An item of type <see cref="TempPpsRessourcenAGPositionenItem"/> meeting the search parameters or null if the item was not found.</returns>
		/// <example>
		/// <code>
		///		var adapter = DataAdapter.Current.AcquireEntityAdapter();
		///		var items = TempPpsRessourcenAGPositionenSet.Fetch(adapter, /*...*/);
		///		TempPpsRessourcenAGPositionenItem item = items.FindItem(/*...,...,...,...*/);
		///		if (item != null)
		///		{
		///			// ...
		///		}
		/// </code>
		/// </example>
		public TempPpsRessourcenAGPositionenItem FindItem(int connId, int belAGPosID, short mandant, int posID)
		{
			// The search runs in memory over the loaded rows and needs all four key parts to
			// match.
			var properties = new PredicatePropertyCollection();
			properties.AddEquals("ConnId", connId);
			properties.AddEquals("BelAGPosID", belAGPosID);
			// The mandant must equal the one used at fetch time, or no row can match.
			properties.AddEquals("Mandant", mandant);
			properties.AddEquals("PosID", posID);
			// The first match is returned, or null if none is found.
			return FindFirst(properties);
		}
	}
}
