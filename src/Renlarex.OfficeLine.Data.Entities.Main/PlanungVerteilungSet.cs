namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Typed set of planning distribution rows.
    /// </summary>
    [Serializable]
    public class PlanungVerteilungSet : EntitySet<PlanungVerteilungItem>
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public PlanungVerteilungSet()
        { 
        }

        /// <summary>
        /// Type of the entity items of the set
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(PlanungVerteilungItem);
            }
        }

        /// <summary>
        /// Fetch a set of PlanungVerteilungItem entities via key
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="mandant"></param>
        /// <returns>PlanungVerteilungSet</returns>
		public static PlanungVerteilungSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to reading without an uncommitted snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetch a set of PlanungVerteilungItem entities via key
		/// </summary>
		/// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">If data shoudl be fetched by using an uncommited snapshot</param>
		/// <returns>PlanungVerteilungSet</returns>
		public static PlanungVerteilungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Filters by Mandant only, so all plans, years and accounts of that company are loaded
			// together.
			qpl.AddClauseParameter(PlanungVerteilungItem.MandantFieldID, mandant);
			return Fetch(adapter, qpl);
		}

        /// <summary>
        /// Fetch a set of PlanungVerteilungItem entities via query parameters
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="parameters">Query parameters to select the data. It's mandatory that the parameters fit exactly the Primary Key of this entity. Also you have to use the FieldIDs as Tokens</param>
        /// <returns>PlanungVerteilungSet</returns>
		public static PlanungVerteilungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            return adapter.Fetch<PlanungVerteilungSet>(parameters);
        }

		/// <summary>
		/// Find the single item of this set with a specific key
		/// </summary>
        /// <param name="planung"></param>
		/// <param name="mandant"></param>
		/// <param name="jahr"></param>
		/// <param name="bereich"></param>
		/// <param name="kstTyp"></param>
		/// <param name="kstStelle"></param>
		/// <param name="konto"></param>
		/// <returns>PlanungVerteilungItem</returns>
		public PlanungVerteilungItem FindItem(int planung, short mandant, short jahr, short bereich, short kstTyp, string kstStelle, string konto)
		{
			// All seven key fields must match; searches only rows already loaded, and returns the
			// first match.
			Core.ComponentModel.PredicatePropertyCollection predicates = new Core.ComponentModel.PredicatePropertyCollection();
			predicates.AddEquals(PlanungVerteilungItem.PlanungFieldID, planung);
			predicates.AddEquals(PlanungVerteilungItem.MandantFieldID, mandant);
			predicates.AddEquals(PlanungVerteilungItem.JahrFieldID, jahr);
			predicates.AddEquals(PlanungVerteilungItem.BereichFieldID, bereich);
			predicates.AddEquals(PlanungVerteilungItem.KstTypFieldID, kstTyp);
			predicates.AddEquals(PlanungVerteilungItem.KstStelleFieldID, kstStelle);
			predicates.AddEquals(PlanungVerteilungItem.KontoFieldID, konto);
			return this.FindFirst(predicates);
		}
	}
}
