namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Typed set of PJRechnungenSteuerItem rows; the static Fetch overloads build the query and the
    /// instance FindItem searches rows already loaded.
    /// </summary>
    [Serializable]
    public class PJRechnungenSteuerSet : EntitySet<PJRechnungenSteuerItem>
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public PJRechnungenSteuerSet()
        { 
        }

        /// <summary>
        /// Type of the entity items of the set
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(PJRechnungenSteuerItem);
            }
        }

        /// <summary>
        /// Fetch a set of PJRechnungenSteuerItem entities via key
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="mandant"></param>
        /// <returns>PjRechnungenSteuerSet</returns>
		public static PJRechnungenSteuerSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to reading without an uncommitted snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetch a set of PJRechnungenSteuerItem entities via key
		/// </summary>
		/// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">If data shoudl be fetched by using an uncommited snapshot</param>
		/// <returns>PJRechnungenSteuerSet</returns>
		public static PJRechnungenSteuerSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on Mandant alone, so the set holds every tax row of that company.
			qpl.AddClauseParameter(PJRechnungenSteuerItem.MandantFieldID, mandant);
			// The parameter list carries only Mandant, not the full key the general overload
			// describes, so callers get many rows rather than one.
			return Fetch(adapter, qpl);
		}

        /// <summary>
        /// Fetch a set of PJRechnungenSteuerItem entities via query parameters
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="parameters">Query parameters to select the data. It's mandatory that the parameters fit exactly the Primary Key of this entity. Also you have to use the FieldIDs as Tokens</param>
        /// <returns>PJRechnungenSteuerSet</returns>
		public static PJRechnungenSteuerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            return adapter.Fetch<PJRechnungenSteuerSet>(parameters);
        }

		/// <summary>
		/// Find the single item of this set with a specific key
		/// </summary>
        /// <param name="belID"></param>
		/// <param name="rechnungBelID"></param>
		/// <param name="erfassungstyp"></param>
		/// <param name="mandant"></param>
		/// <param name="steuercode"></param>
		/// <returns>PJRechnungenSteuerItem</returns>
		public PJRechnungenSteuerItem FindItem(int belID, int rechnungBelID, int erfassungstyp, short mandant, short steuercode)
		{
			Core.ComponentModel.PredicatePropertyCollection predicates = new Core.ComponentModel.PredicatePropertyCollection();
			// All five key fields must match; FindFirst returns the first loaded row that
			// satisfies every predicate.
			predicates.AddEquals(PJRechnungenSteuerItem.BelIDFieldID, belID);
			predicates.AddEquals(PJRechnungenSteuerItem.RechnungBelIDFieldID, rechnungBelID);
			predicates.AddEquals(PJRechnungenSteuerItem.ErfassungstypFieldID, erfassungstyp);
			predicates.AddEquals(PJRechnungenSteuerItem.MandantFieldID, mandant);
			predicates.AddEquals(PJRechnungenSteuerItem.SteuercodeFieldID, steuercode);
			// Searches only what this set already holds and sends no query.
			return this.FindFirst(predicates);
		}

        /// <summary>
		/// Fetch a set of PJRechnungenSteuerItem entities via query parameters
		/// </summary>
		/// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="belID"></param>
		/// <param name="rechnungBelID"></param>
		/// <param name="erfassungstyp"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">If data should be fetched by using an uncommited snapshot</param>
        /// <returns>PJRechnungenSteuerSet</returns>
		public static PJRechnungenSteuerSet Fetch(IEntityAdapter adapter, int belID, int rechnungBelID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
        {
			QueryParameterList qpl = new QueryParameterList();
            qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Steuercode is left out, so this returns every tax code row of one document and
			// capture type.
			qpl.AddClauseParameter(PJRechnungenSteuerItem.BelIDFieldID, belID);
			qpl.AddClauseParameter(PJRechnungenSteuerItem.RechnungBelIDFieldID, rechnungBelID);
			qpl.AddClauseParameter(PJRechnungenSteuerItem.ErfassungstypFieldID, erfassungstyp);
			qpl.AddClauseParameter(PJRechnungenSteuerItem.MandantFieldID, mandant);
            return Fetch(adapter, qpl);
        }
	}
}
