namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Typed set of all configured actions.
    /// </summary>
    [Serializable]
    public class PKonfigAktionenSet : EntitySet<PKonfigAktionenItem>
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public PKonfigAktionenSet()
        { 
        }

        /// <summary>
        /// Type of the entity items of the set
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(PKonfigAktionenItem);
            }
        }

        /// <summary>
        /// Fetch a set of PKonfigAktionenItem entities via key
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <returns>PKonfigAktionenSet</returns>
		public static PKonfigAktionenSet Fetch(IEntityAdapter adapter)
		{
			// Defaults to reading without an uncommitted snapshot.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetch a set of PKonfigAktionenItem entities via key
		/// </summary>
		/// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="uncommittedSnapshot">If data shoudl be fetched by using an uncommited snapshot</param>
		/// <returns>PKonfigAktionenSet</returns>
		public static PKonfigAktionenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			// No clause parameters are added, so every action row is fetched.
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, qpl);
		}

        /// <summary>
        /// Fetch a set of PKonfigAktionenItem entities via query parameters
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="parameters">Query parameters to select the data. It's mandatory that the parameters fit exactly the Primary Key of this entity. Also you have to use the FieldIDs as Tokens</param>
        /// <returns>PKonfigAktionenSet</returns>
		public static PKonfigAktionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            return adapter.Fetch<PKonfigAktionenSet>(parameters);
        }

		/// <summary>
		/// Find the single item of this set with a specific key
		/// </summary>
		/// <param name="aktion">Aktion</param>
		/// <returns>PKonfigAktionenItem</returns>
		public PKonfigAktionenItem FindItem(short aktion)
		{
			// Looks only within already loaded rows; single key field so no predicate collection
			// is needed.
			return this.FindFirst(PKonfigAktionenItem.AktionFieldID, aktion);
		}
	}
}
