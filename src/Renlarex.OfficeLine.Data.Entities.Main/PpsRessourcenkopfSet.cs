using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a strongly typed collection of <see cref="PpsRessourcenkopfItem"/> objects.
	/// </summary>
	[Serializable]
	public class PpsRessourcenkopfSet : EntitySet<PpsRessourcenkopfItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsRessourcenkopfSet"/> class.
		/// </summary>
		public PpsRessourcenkopfSet()
		{
		}


		/// <summary>
		/// Gets the type of the entities contained in this set.
		/// </summary>
		public override Type EntityType 
		{
			// Sets report this item type so generic loading code can build items of the right
			// class.
			get { return typeof(PpsRessourcenkopfItem); }
		}

        /// <summary>
        /// Fetches the set.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="mandant">The mandant.</param>
        /// <returns>The fetched set.</returns>
        public static PpsRessourcenkopfSet Fetch( IEntityAdapter adapter, short mandant )
        {
            // Uses a normal locking read; callers that can accept uncommitted rows must use the
            // overload with the flag.
            return Fetch( adapter, mandant, false );
        }

        /// <summary>
        /// Fetches the set.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="uncommittedSnapshot">True if the fetch can ignore locks set by other transactions.</param>
        /// <returns>The fetched set.</returns>
        public static PpsRessourcenkopfSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
        {
            // Only the client number filters the query, so every resource list header of that
            // client is loaded.
            QueryParameterList parameters = new QueryParameterList();
            // When true, the read may return rows another transaction has not committed yet, in
            // exchange for not waiting on its locks.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            parameters.AddClauseParameter( "Mandant", mandant );

            // Delegates to the parameter overload so all fetch paths run through the one adapter
            // call.
            return PpsRessourcenkopfSet.Fetch( adapter, parameters );
        }

        /// <summary>
        /// Fetches the set.
        /// </summary>
        /// <param name="adapter">Adapter to be used for fetch.</param>
        /// <param name="parameters">Parameters for query.</param>
        /// <returns>The fetched set.</returns>
        public static PpsRessourcenkopfSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
        {
            // The adapter builds and runs the query; the result type tells it which table and item
            // class to use.
            return adapter.Fetch<PpsRessourcenkopfSet>( parameters );
        }

		/// <summary>
		/// Searches for the item indicated by the key parameters.
		/// </summary>
		/// <param name="artikelnummer">The artikelnummer.</param>
		/// <param name="auspraegungID">The auspraegungID.</param>
		/// <param name="variante">The variante.</param>
		/// <param name="mandant">The mandant.</param>
		/// <returns>
		/// Instance of the item or <see langword="null"/>, if the passed key parameters are not found.
		/// </returns>
		public PpsRessourcenkopfItem FindItem( string artikelnummer, int auspraegungID, string variante, short mandant )
		{
			// Searches only the items already loaded in this set, never the database, so a set
			// fetched for another client finds nothing here.
			PredicatePropertyCollection filter = new PredicatePropertyCollection();

			// All four values must match exactly; a header that differs in variant or
			// characteristic alone is a different item.
			filter.AddEquals("Artikelnummer", artikelnummer);
			filter.AddEquals("AuspraegungID", auspraegungID);
			filter.AddEquals("Variante", variante);
			filter.AddEquals("Mandant", mandant);

            // Gives the first match, or null when none is loaded; if duplicates were loaded, the
            // later ones are never returned.
            return FindFirst(filter);
		}
	}
}
