using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A class representing a collection of PJBelegeStuecklisten using the Advanced Data Layer.
	/// </summary>
	/// <remarks>
	/// Use this class to store various PJBelegeStuecklisten items in memory.
	/// </remarks>
	[Serializable]
	public class PJBelegeStuecklistenSet : EntitySet<PJBelegeStuecklistenItem>
	{	
		/// <summary>
		/// Parameterless constructor so the adapter and the serializer can build an empty set
		/// before filling it.
		/// </summary>
		public PJBelegeStuecklistenSet(): base() {}
		#region Public Properties
		
		/// <summary>
		/// Gets the type of the business classes stored in the collection.
		/// </summary>
		/// <value>Returns the type of the classes stored in this collection.</value>
		public override Type EntityType
		{
			// The adapter uses this type to decide which item class each loaded row becomes.
			get { return typeof(PJBelegeStuecklistenItem); }
		}
		
		#endregion
		#region Static Methods
		
		/// <summary>
		/// Fills a collection of PJBelegeStuecklisten for the given client.
		/// </summary>
		/// <param name="adapter">An Data.EntityAdapterBaseBase providing access to the underlying database where the data will be loaded from.</param>
		/// <param name="mandant">The client whose entries are loaded.</param>
		/// <returns>A collection of PJBelegeStuecklisten.</returns>
		/// <remarks>Use this method to fill a collection of PJBelegeStuecklisten.</remarks>
		public static PJBelegeStuecklistenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Convenience overload that reads with uncommittedSnapshot set to false.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Fills a collection of PJBelegeStuecklisten for the given client.
		/// </summary>
		/// <param name="adapter">An Data.EntityAdapterBaseBase providing access to the underlying database where the data will be loaded from.</param>
		/// <param name="mandant">The client whose entries are loaded.</param>
		/// <param name="uncommittedSnapshot">A boolean indicating whether the query should AND-select against an UncommittedSnapshot database transaction isolation level or not.</param>
		/// <returns>A collection of PJBelegeStuecklisten.</returns>
		/// <remarks>Use this method to fill a collection of PJBelegeStuecklisten.</remarks>
		public static PJBelegeStuecklistenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// The only filter is the client number, so every row of that client is loaded with no
			// further restriction.
			QueryParameterList param = new QueryParameterList();
			param.UncommittedSnapshot = uncommittedSnapshot;
			param.AddClauseParameter("Mandant", mandant);
			
			// Goes through the parameter-list overload so all loading paths share one adapter
			// call.
			return PJBelegeStuecklistenSet.Fetch(adapter, param);
		}
		
		
		/// <summary>
		/// Fills a collection of PJBelegeStuecklisten based on the query parameters supplied.
		/// </summary>
		/// <param name="adapter">An Data.EntityAdapterBaseBase providing access to the underlying database where the data will be loaded from.</param>
		/// <param name="parameters">The query parameters to use when filling the collection</param>
		/// <returns>A collection of PJBelegeStuecklisten.</returns>
		/// <remarks>Use this method to fill a collection of PJBelegeStuecklisten.</remarks>
		public static PJBelegeStuecklistenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All query shaping, such as clauses and the isolation flag, comes from the caller's
			// parameter list.
			return adapter.Fetch<PJBelegeStuecklistenSet>(parameters);
		}
		
		#endregion
		#region Public Methods
		
		/// <summary>
		/// Finds and returns the specified PJBelegeStuecklistenItem contained in the current collection.
		/// </summary>
		/// <returns>Returns a PJBelegeStuecklistenItem.</returns>
		/// <remarks>Use this method to locate item in the contents of the collection.</remarks>
		public PJBelegeStuecklistenItem FindItem(int belPosStID, int erfassungstyp, short mandant)
		{
			// Searches only the rows already held in memory and never queries the database.
			PredicatePropertyCollection p = new PredicatePropertyCollection();
			// All three key parts must match. Two lines that differ only in Erfassungstyp or
			// Mandant are separate entries.
			p.AddEquals("BelPosStID", belPosStID);
			p.AddEquals("Erfassungstyp", erfassungstyp);
			p.AddEquals("Mandant", mandant);
			// Returns the first match only. With a full key there should be no more than one.
			return this.FindFirst(p);
		}
		
		#endregion
	}
	
}
