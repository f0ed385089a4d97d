/*
 * Holds a typed collection of PpsBdeMaFmArtLpChargenItem rows loaded through an IEntityAdapter.
 * Each key-based Fetch overload builds a QueryParameterList of equality clauses. It then hands
 * that list to the parameter-list overload, the one place that calls adapter.Fetch. FindItem
 * searches rows already held in the set rather than querying again.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Implements a typed <see cref="IEntitySet"/> class
    /// containing a collection of <see cref="PpsBdeMaFmArtLpChargenItem"/>
    /// objects.
    /// </summary>
	[System.Serializable()]
    public class PpsBdeMaFmArtLpChargenSet : EntitySet<PpsBdeMaFmArtLpChargenItem>
	{
		#region Constructors
		
		/// <summary>
        /// Initializes a new instance of a <see cref="PpsBdeMaFmArtLpChargenSet"/>
        /// instance.
        /// </summary>
		public PpsBdeMaFmArtLpChargenSet() { }
		
		#endregion
		
		#region Methods

        /// <summary>
        /// When overridden in a derived class, gets the <see cref="System.Type"/> of the
        /// underlying entity.
        /// </summary>
		public override System.Type EntityType
        {
            get { return typeof(PpsBdeMaFmArtLpChargenItem); }
        }

		public static PpsBdeMaFmArtLpChargenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Passes false, so a plain read does not ask for an uncommitted snapshot.
            return Fetch(adapter, mandant, false);
        }

		public static PpsBdeMaFmArtLpChargenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;

		    // Only the Mandant clause is added, so the result holds every row of that Mandant.
		    parameters.AddClauseParameter("Mandant", mandant);
		    
		    return Fetch(adapter, parameters);
        }

        public static PpsBdeMaFmArtLpChargenSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
            return adapter.Fetch<PpsBdeMaFmArtLpChargenSet>(parameters);
        }
        
        /// <summary>
        /// Compares all six key fields against items already in memory, with no adapter call, and
        /// returns the first match FindFirst gives.
        /// </summary>
        public PpsBdeMaFmArtLpChargenItem FindItem(int buchungsId, short artIndex, int platzId, string charge, short chargeIndex, short mandant)
        {
            Renlarex.Core.ComponentModel.PredicatePropertyCollection predicates = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();

            predicates.AddEquals("BuchungsId", buchungsId);
            predicates.AddEquals("ArtIndex", artIndex);
            predicates.AddEquals("PlatzId", platzId);
            predicates.AddEquals("Charge", charge);
            predicates.AddEquals("ChargeIndex", chargeIndex);
            predicates.AddEquals("Mandant", mandant);

            return FindFirst(predicates);
        }

		
		/// <summary>
		/// Filters on four of the six key columns and leaves Charge and ChargeIndex open. One call
		/// therefore returns every Charge row under one BuchungsId, ArtIndex, PlatzId and Mandant.
		/// PpsBdeMaFmArtLpItem calls it to load its related Chargen set.
		/// </summary>
		public static PpsBdeMaFmArtLpChargenSet Fetch(IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, short mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();

            parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("BuchungsId", buchungsId);
			parameters.AddClauseParameter("ArtIndex", artIndex);
			parameters.AddClauseParameter("PlatzId", platzId);
			parameters.AddClauseParameter("Mandant", mandant);
		    
            return Fetch(adapter, parameters);
        }

        #endregion
    }
}
