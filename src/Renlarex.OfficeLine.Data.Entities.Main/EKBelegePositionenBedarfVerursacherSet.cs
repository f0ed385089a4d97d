using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// EKBelegePositionenBedarfVerursacherSet.
	/// </summary>
    [System.Serializable]
    public class EKBelegePositionenBedarfVerursacherSet : EntitySet<EKBelegePositionenBedarfVerursacherItem>
    {
        #region Constructors
        /// <summary>
	    /// Initializes a new instance of the <b>EKBelegePositionenBedarfVerursacherSet</b> class.
	    /// </summary>
        public EKBelegePositionenBedarfVerursacherSet()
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
        public override Type EntityType { get { return typeof(EKBelegePositionenBedarfVerursacherItem); } }
        #endregion
        
        #region Static Methods
        /// <summary>
        /// Fetches an <see cref="EKBelegePositionenBedarfVerursacherSet"/> from an <see cref="IEntityAdapter"/> through key parameters.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> to fetch from.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <returns>The queried entity fetched.</returns>
        public static EKBelegePositionenBedarfVerursacherSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Defaults to a committed read of all records of the given Mandant.
            return EKBelegePositionenBedarfVerursacherSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetches an <see cref="EKBelegePositionenBedarfVerursacherSet"/> from an <see cref="IEntityAdapter"/> through key parameters.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> to fetch from.</param>
        /// <param name="mandant">The Mandant value.</param>
        /// <param name="uncommittedSnapshot">Whether "Dirty Read" has to be used or not.</param>
        /// <returns>The queried entity fetched.</returns>
        public static EKBelegePositionenBedarfVerursacherSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // True allows rows not yet committed by other sessions to be included in the set.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // Only Mandant is filtered here, so the set holds every demand source record of that
            // Mandant.
            parameters.AddClauseParameter(EKBelegePositionenBedarfVerursacherItem.MandantFieldID, mandant);

            return EKBelegePositionenBedarfVerursacherSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an <see cref="EKBelegePositionenBedarfVerursacherSet"/> from an <see cref="IEntityAdapter"/>, through parameters.
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> to fetch from.</param>
        /// <param name="parameters">The query parameters.</param>
        /// <returns>The queried entity fetched.</returns>
        public static EKBelegePositionenBedarfVerursacherSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<EKBelegePositionenBedarfVerursacherSet>(parameters);
        }

        /// <summary>
        /// Finds an item in this set.
        /// </summary>
        /// <param name="belPosID">The v BelPosID value.</param>
        /// <param name="verursachertyp">The v Verursachertyp value.</param>
        /// <param name="verursacherID">The v VerursacherID value.</param>
        /// <param name="verursacherSubID">The v VerursacherSubID value.</param>
        /// <param name="mandant">The v Mandant value.</param>
        /// <returns>The item found or null if no such item can be found.</returns>
        public EKBelegePositionenBedarfVerursacherItem FindItem(int belPosID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
            // These names are literal strings rather than the item's FieldID constants, so
            // renaming a field needs both places changed.
            predicateProperties.AddEquals("BelPosID", belPosID);
            predicateProperties.AddEquals("Verursachertyp", verursachertyp);
            predicateProperties.AddEquals("VerursacherID", verursacherID);
            predicateProperties.AddEquals("VerursacherSubID", verursacherSubID);
            predicateProperties.AddEquals("Mandant", mandant);

            // Searches only the items already loaded in this set, not the database; returns null
            // when nothing matches, and the first match if there are several.
            return base.FindFirst(predicateProperties);
        }
        #endregion
    }
}
