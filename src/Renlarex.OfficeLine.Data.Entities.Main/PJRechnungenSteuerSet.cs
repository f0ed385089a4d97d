using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// A class representing a collection of PJRechnungenSteuer using the Advanced Data Layer.
	/// </summary>
	/// <remarks>
	/// Use this class to store various PJRechnungenSteuer items in memory.
	/// </remarks>
	[Serializable]
	public partial class PJRechnungenSteuerSet : EntitySet<PJRechnungenSteuerItem>
	{	
		/// <summary>
		/// Parameterless constructor. This is also how GetRelatedPJRechnungenSteuer returns an
		/// empty child set.
		/// </summary>
		public PJRechnungenSteuerSet(): base() {}
		#region Public Properties
		
		/// <summary>
		/// Gets the type of the business classes stored in the collection.
		/// </summary>
		/// <value>Returns the type of the classes stored in this collection.</value>
		public override Type EntityType
		{
			// The adapter uses this type to decide which item class each loaded row becomes.
			get { return typeof(PJRechnungenSteuerItem); }
		}
		
		#endregion
		#region Static Methods
		
		/// <summary>
		/// Fills a collection of PJRechnungenSteuer for the given client.
		/// </summary>
		/// <param name="adapter">An Data.EntityAdapterBaseBase providing access to the underlying database where the data will be loaded from.</param>
		/// <param name="Mandant">The client whose entries are loaded.</param>
		/// <returns>A collection of PJRechnungenSteuer.</returns>
		/// <remarks>Use this method to fill a collection of PJRechnungenSteuer.</remarks>
		public static PJRechnungenSteuerSet Fetch(IEntityAdapter adapter, short Mandant)
		{
			// Convenience overload that reads with uncommittedSnapshot set to false.
			return Fetch(adapter, Mandant, false);
		}
		
		/// <summary>
		/// Fills a collection of PJRechnungenSteuer for the given client.
		/// </summary>
		/// <param name="adapter">An Data.EntityAdapterBaseBase providing access to the underlying database where the data will be loaded from.</param>
		/// <param name="Mandant">The client whose entries are loaded.</param>
		/// <param name="uncommittedSnapshot">A boolean indicating whether the query should AND-select against an UncommittedSnapshot database transaction isolation level or not.</param>
		/// <returns>A collection of PJRechnungenSteuer.</returns>
		/// <remarks>Use this method to fill a collection of PJRechnungenSteuer.</remarks>
		public static PJRechnungenSteuerSet Fetch(IEntityAdapter adapter, short Mandant, bool uncommittedSnapshot)
		{
			// The only filter is the client number, so tax totals for every invoice of that client
			// are loaded.
			QueryParameterList param = new QueryParameterList();
			param.UncommittedSnapshot = uncommittedSnapshot;
			param.AddClauseParameter("Mandant", Mandant);
			
			// Goes through the parameter-list overload so all loading paths share one adapter
			// call.
			return PJRechnungenSteuerSet.Fetch(adapter, param);
		}
		
		
		/// <summary>
		/// Fills a collection of PJRechnungenSteuer based on the query parameters supplied.
		/// </summary>
		/// <param name="adapter">An Data.EntityAdapterBaseBase providing access to the underlying database where the data will be loaded from.</param>
		/// <param name="parameters">The query parameters to use when filling the collection</param>
		/// <returns>A collection of PJRechnungenSteuer.</returns>
		/// <remarks>Use this method to fill a collection of PJRechnungenSteuer.</remarks>
		public static PJRechnungenSteuerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All query shaping comes from the caller's parameter list.
			return adapter.Fetch<PJRechnungenSteuerSet>(parameters);
		}
		
		#endregion
		#region Public Methods
		
		/// <summary>
		/// Finds and returns the specified PJRechnungenSteuerItem contained in the current collection.
		/// </summary>
		/// <returns>Returns a PJRechnungenSteuerItem.</returns>
		/// <remarks>Use this method to locate item in the contents of the collection.</remarks>
		public PJRechnungenSteuerItem FindItem(int BelID, int RechnungBelID, int Erfassungstyp, short Mandant, short Steuercode)
		{
			// Searches only the rows already loaded and never queries the database.
			PredicatePropertyCollection p = new PredicatePropertyCollection();
			p.AddEquals("BelID", BelID);
			p.AddEquals("RechnungBelID", RechnungBelID);
			p.AddEquals("Erfassungstyp", Erfassungstyp);
			p.AddEquals("Mandant", Mandant);
			// Steuercode completes the key, so one invoice link holds one row per tax code.
			p.AddEquals("Steuercode", Steuercode);
			// Returns the first match only. With the full five-part key there should be no more
			// than one.
			return this.FindFirst(p);
		}
		
		#endregion
	}
	
}
