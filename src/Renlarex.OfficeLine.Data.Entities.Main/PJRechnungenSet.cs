using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A class representing a collection of PJRechnungen using the Advanced Data Layer.
	/// </summary>
	/// <remarks>
	/// Use this class to store various PJRechnungen items in memory.
	/// </remarks>
	[Serializable]
	public class PJRechnungenSet : EntitySet<PJRechnungenItem>
	{	
		/// <summary>
		/// Parameterless constructor so the adapter and the serializer can build an empty set
		/// before filling it.
		/// </summary>
		public PJRechnungenSet(): base() {}
		#region Public Properties
		
		/// <summary>
		/// Gets the type of the business classes stored in the collection.
		/// </summary>
		/// <value>Returns the type of the classes stored in this collection.</value>
		public override Type EntityType
		{
			// The adapter uses this type to decide which item class each loaded row becomes.
			get { return typeof(PJRechnungenItem); }
		}
		
		#endregion
		#region Static Methods
		
		/// <summary>
		/// Fills a collection of PJRechnungen for the given client.
		/// </summary>
		/// <param name="adapter">An Data.EntityAdapterBaseBase providing access to the underlying database where the data will be loaded from.</param>
		/// <param name="mandant">The client whose entries are loaded.</param>
		/// <returns>A collection of PJRechnungen.</returns>
		/// <remarks>Use this method to fill a collection of PJRechnungen.</remarks>
		public static PJRechnungenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Convenience overload that reads with uncommittedSnapshot set to false.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Fills a collection of PJRechnungen for the given client.
		/// </summary>
		/// <param name="adapter">An Data.EntityAdapterBaseBase providing access to the underlying database where the data will be loaded from.</param>
		/// <param name="mandant">The client whose entries are loaded.</param>
		/// <param name="uncommittedSnapshot">A boolean indicating whether the query should AND-select against an UncommittedSnapshot database transaction isolation level or not.</param>
		/// <returns>A collection of PJRechnungen.</returns>
		/// <remarks>Use this method to fill a collection of PJRechnungen.</remarks>
		public static PJRechnungenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// The only filter is the client number, so every invoice link of that client is
			// loaded.
			QueryParameterList param = new QueryParameterList();
			param.UncommittedSnapshot = uncommittedSnapshot;
			param.AddClauseParameter("Mandant", mandant);
			
			// Goes through the parameter-list overload so all loading paths share one adapter
			// call.
			return PJRechnungenSet.Fetch(adapter, param);
		}
		
		
		/// <summary>
		/// Fills a collection of PJRechnungen based on the query parameters supplied.
		/// </summary>
		/// <param name="adapter">An Data.EntityAdapterBaseBase providing access to the underlying database where the data will be loaded from.</param>
		/// <param name="parameters">The query parameters to use when filling the collection</param>
		/// <returns>A collection of PJRechnungen.</returns>
		/// <remarks>Use this method to fill a collection of PJRechnungen.</remarks>
		public static PJRechnungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All query shaping comes from the caller's parameter list.
			return adapter.Fetch<PJRechnungenSet>(parameters);
		}
		
		#endregion
		#region Public Methods
		
		/// <summary>
		/// Finds and returns the specified PJRechnungenItem contained in the current collection.
		/// </summary>
		/// <returns>Returns a PJRechnungenItem.</returns>
		/// <remarks>Use this method to locate item in the contents of the collection.</remarks>
		public PJRechnungenItem FindItem(int belID, int rechnungBelID, int erfassungstyp, short mandant)
		{
			// Searches only the rows already loaded and never queries the database.
			PredicatePropertyCollection p = new PredicatePropertyCollection();
			// BelID and RechnungBelID are both key parts, so one document can be linked to several
			// invoices.
			p.AddEquals("BelID", belID);
			p.AddEquals("RechnungBelID", rechnungBelID);
			p.AddEquals("Erfassungstyp", erfassungstyp);
			p.AddEquals("Mandant", mandant);
			// Returns the first match only. With a full key there should be no more than one.
			return this.FindFirst(p);
		}
		
		#endregion
	}
	
}
