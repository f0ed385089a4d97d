namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Implements a typed <see cref="IEntitySet"/> class
    /// containing a collection of <see cref="PpsBdeKommtGehtItem"/>
    /// objects.
    /// </summary>
	[System.Serializable()]
    public class PpsBdeKommtGehtSet : EntitySet<PpsBdeKommtGehtItem>
	{
		#region Constructors
		
		/// <summary>
        /// Initializes a new instance of a <see cref="PpsBdeKommtGehtSet"/>
        /// instance.
        /// </summary>
		public PpsBdeKommtGehtSet() { }
		
		#endregion
		
		#region Methods

        /// <summary>
        /// When overridden in a derived class, gets the <see cref="System.Type"/> of the
        /// underlying entity.
        /// </summary>
		public override System.Type EntityType
        {
            // The set reports the item type, not its own type, so the adapter knows which rows to
            // build.
            get { return typeof(PpsBdeKommtGehtItem); }
        }

		public static PpsBdeKommtGehtSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

		public static PpsBdeKommtGehtSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;

		    // Only the company filter is applied, so every booking of that company for all
		    // employees is loaded.
		    parameters.AddClauseParameter("Mandant", mandant);
		    
		    return Fetch(adapter, parameters);
        }

        public static PpsBdeKommtGehtSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
            return adapter.Fetch<PpsBdeKommtGehtSet>(parameters);
        }
        
        /// <summary>
        /// FindItem searches only the items already loaded into this set. It never queries the
        /// database and returns null when nothing matches.
        /// </summary>
        public PpsBdeKommtGehtItem FindItem(int buchungsId, short mandant)
        {
            Renlarex.Core.ComponentModel.PredicatePropertyCollection predicates = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();

            predicates.AddEquals("BuchungsId", buchungsId);
            predicates.AddEquals("Mandant", mandant);

            // When more than one item matches, the first loaded one is returned.
            return FindFirst(predicates);
        }

        #endregion
    }
}
