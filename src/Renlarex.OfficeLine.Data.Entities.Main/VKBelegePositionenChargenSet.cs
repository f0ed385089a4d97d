using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.Diagnostics;
using Renlarex.Core.Security;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
    /// <summary>Represents a collection of VKBelegePositionenChargenItem - Objects.</summary>
    [Serializable()]
    public class VKBelegePositionenChargenSet : EntitySet<VKBelegePositionenChargenItem> 
    {
    
        /// <summary	>
        /// Default constructor.
        /// </summary>
        public VKBelegePositionenChargenSet() : base() 
        {
        }

        /// <summary	>
        /// Returns the type of the items in this collection.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(VKBelegePositionenChargenItem);
            }
        }

        
        #region Static fetch methods

        /// <summary	>
        /// Fetchs the collection with all members of the collection from the database using the provided data access objects and query parameters.
        /// </summary>
        /// <param name="adapter">	The data access object. </param>
        /// <param name="mandant">	The Mandant of VKBelegePositionenChargenItems to fetch. </param>
        /// <returns>	A collection containing the requested entities. </returns>
        public static VKBelegePositionenChargenSet Fetch(IEntityAdapter adapter, short mandant) 
        {
            return VKBelegePositionenChargenSet.Fetch(adapter, mandant, false);
        }

        /// <summary	>
        /// Fetchs the collection with all members of the collection from the database using the provided data access objects and query parameters.
        /// </summary>
        /// <param name="adapter"			>	The data access object. </param>
        /// <param name="mandant"			>	The Mandant of VKBelegePositionenChargenItems to fetch. </param>
        /// <param name="uncommittedSnapshot">	true if the underlying SQL query should be performed 
        /// 									using the WITH NOLOCK hint. </param>
        /// <returns>	A collection containing the requested entities. </returns>
        public static VKBelegePositionenChargenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) 
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(VKBelegePositionenChargenItem.MandantFieldID, mandant);
            
            return VKBelegePositionenChargenSet.Fetch(adapter, parameters);
        }
                    
        /// <summary	>
        /// Fetchs the collection with all members of the collection from the database 
        /// using the provided data access objects and query parameters.
        /// </summary>
        /// <param name="adapter"	>	The data access object. </param>
        /// <param name="parameters">	Collection containing the individual query restrictions 
        /// 							for the individual columns of the table being queried. </param>
        /// <returns>	A collection containing the requested entities. </returns>
        public static VKBelegePositionenChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
        {
            return adapter.Fetch<VKBelegePositionenChargenSet>(parameters);
        }

        #endregion Static fetch methods

        #region Static find methods

        /// <summary>
        /// Finds the first item in the collection.
        /// </summary>
        /// <param name="belPosID">Filter criteria.</param>
        /// <param name="belPosStID">Filter criteria.</param>
        /// <param name="platzID">Filter criteria.</param>
        /// <param name="charge">Filter criteria.</param>
        /// <param name="mandant">Filter criteria.</param>
        /// <param name="bestandsID">Filter criteria.</param>
        /// <returns>The first item of type VKBelegePositionenChargenItem, otherwise a null value if none is found.</returns>
        public VKBelegePositionenChargenItem FindItem(int belPosID, int belPosStID, int platzID, string charge, short mandant, int bestandsID) 
        {
            PredicatePropertyCollection predicate = new PredicatePropertyCollection();
            predicate.AddEquals(VKBelegePositionenChargenItem.BelPosIDFieldID, belPosID);
            predicate.AddEquals(VKBelegePositionenChargenItem.BelPosStIDFieldID, belPosStID);
            predicate.AddEquals(VKBelegePositionenChargenItem.PlatzIDFieldID, platzID);
            predicate.AddEquals(VKBelegePositionenChargenItem.ChargeFieldID, charge);
            predicate.AddEquals(VKBelegePositionenChargenItem.MandantFieldID, mandant);
            predicate.AddEquals(VKBelegePositionenChargenItem.BestandsIDFieldID, bestandsID);

            return FindFirst(predicate);
        }

        #endregion
    }
}
