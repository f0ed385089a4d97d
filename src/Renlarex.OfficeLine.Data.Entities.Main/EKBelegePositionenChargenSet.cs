using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// EKBelegePositionenChargenSet.
	/// </summary>
    [System.Serializable]
    public class EKBelegePositionenChargenSet : EntitySet<EKBelegePositionenChargenItem>
    {
        #region Constructors
        /// <summary>
	    /// Initializes a new instance of the <b>EKBelegePositionenChargenSet</b> class.
	    /// </summary>
        public EKBelegePositionenChargenSet()
            : base()
        {
        }
        #endregion
        
        
        #region Properties
        /// <summary>
        /// Gets the type of entity items contains in the entity set.
        /// </summary>
        /// <value>The type of entity items contains in the entity set.</value>
        /// <returns>The type of entity items contains in the entity set</returns>
        public override Type EntityType { get { return typeof(EKBelegePositionenChargenItem); } }
        #endregion
        
        #region Static Methods
        /// <summary>
        /// Fetches an <see cref="EKBelegePositionenChargenSet"/> from an <see cref="IEntityAdapter"/> through key parameters.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> to fetch from.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <returns>The queried entity fetched.</returns>
        public static EKBelegePositionenChargenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Defaults to a committed read of the whole Mandant.
            return EKBelegePositionenChargenSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetches an <see cref="EKBelegePositionenChargenSet"/> from an <see cref="IEntityAdapter"/> through key parameters.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> to fetch from.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <param name="uncommittedSnapshot">Whether "Dirty Read" has to be used or not.</param>
        /// <returns>The queried entity fetched.</returns>
        public static EKBelegePositionenChargenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // Only Mandant is filtered, so the set holds every batch record of that Mandant.
            parameters.AddClauseParameter(EKBelegePositionenChargenItem.MandantFieldID, mandant);

            return EKBelegePositionenChargenSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an <see cref="EKBelegePositionenChargenSet"/> from an <see cref="IEntityAdapter"/>, through parameters.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> to fetch from.</param>
        /// <param name="parameters">The query parameters.</param>
        /// <returns>The queried entity fetched.</returns>
        public static EKBelegePositionenChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<EKBelegePositionenChargenSet>(parameters);
        }

        /// <summary>
        /// Finds an item in this set.
        /// </summary>
        /// <param name="belPosId">The v BelPosId value.</param>
        /// <param name="platzID">The v PlatzID value.</param>
        /// <param name="charge">The v Charge value.</param>
        /// <param name="mandant">The v Mandant value.</param>
        /// <returns>The item found or null if no such item can be found.</returns>
        public EKBelegePositionenChargenItem FindItem(int belPosId, int platzID, string charge, short mandant)
        {
            PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
            // Literal names must match the item's field IDs, including the BelPosId spelling.
            predicateProperties.AddEquals("BelPosId", belPosId);
            predicateProperties.AddEquals("PlatzID", platzID);
            predicateProperties.AddEquals("Charge", charge);
            predicateProperties.AddEquals("Mandant", mandant);

            // Searches only the loaded items and returns null when none matches, or the first
            // match if there are several.
            return base.FindFirst(predicateProperties);
        }
        #endregion
    }
}
