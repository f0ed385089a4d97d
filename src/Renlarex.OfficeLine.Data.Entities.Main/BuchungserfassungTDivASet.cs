/*
 * Typed collection of BuchungserfassungTDivAItem records, loaded through an IEntityAdapter. The
 * shorter Fetch overloads narrow the query to one Mandant and then funnel into the parameter-list
 * overload, which asks the adapter for the whole set. FindItem then looks up a single entry by ID
 * within the set.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    
    [Serializable()]
    public class BuchungserfassungTDivASet : EntitySet<BuchungserfassungTDivAItem>
    {
        #region Constructors/Destructors/Finalizers

        /// <summary>
        /// Default constructor
        /// </summary>
        public BuchungserfassungTDivASet() : base()
        {
        }

        #endregion Constructors/Destructors/Finalizers

        /// <summary>
        /// Gets the type of the entity.
        /// </summary>
        /// <value>The type of the entity.</value>
        public override Type EntityType
        {
            get
            {
                return typeof(BuchungserfassungTDivAItem);
            }
        }

        #region Fetchers

        public static BuchungserfassungTDivASet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Defaults uncommittedSnapshot to false.
            return Fetch(adapter, mandant, false);
        }

        public static BuchungserfassungTDivASet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Uses the literal "Mandant", which has to match the item's MandantFieldID so the
            // filter hits the same field the Mandant property reads.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static BuchungserfassungTDivASet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BuchungserfassungTDivASet>(parameters);
        }
        #endregion

        public BuchungserfassungTDivAItem FindItem(int iD)
        {
            // Calls FindFirst on this set with the "ID" field, the same name as the item's
            // IDFieldID. No adapter or parameter list is involved here.
            return FindFirst("ID", iD);
        }
    }
}
