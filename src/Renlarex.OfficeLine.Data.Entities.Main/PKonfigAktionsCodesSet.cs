namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Typed set of per-user action codes.
    /// </summary>
    [Serializable]
    public class PKonfigAktionsCodesSet : EntitySet<PKonfigAktionsCodesItem>
    {
        /// <summary>
        /// Constructor
        /// </summary>
        public PKonfigAktionsCodesSet()
        { 
        }

        /// <summary>
        /// Type of the entity items of the set
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(PKonfigAktionsCodesItem);
            }
        }

        /// <summary>
        /// Fetch a set of PKonfigAktionsCodesItem entities via key
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <returns>PKonfigAktionsCodesSet</returns>
		public static PKonfigAktionsCodesSet Fetch(IEntityAdapter adapter)
		{
			// Defaults to reading without an uncommitted snapshot.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetch a set of PKonfigAktionsCodesItem entities via key
		/// </summary>
		/// <param name="adapter">Entity adapter to retrieve entities</param>
		/// <param name="uncommittedSnapshot">If data shoudl be fetched by using an uncommited snapshot</param>
		/// <returns>PKonfigAktionsCodesSet</returns>
		public static PKonfigAktionsCodesSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			// No clause parameters are added, so rows for all users and actions are fetched.
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, qpl);
		}

        /// <summary>
        /// Fetch a set of PKonfigAktionsCodesItem entities via query parameters
        /// </summary>
        /// <param name="adapter">Entity adapter to retrieve entities</param>
        /// <param name="parameters">Query parameters to select the data. It's mandatory that the parameters fit exactly the Primary Key of this entity. Also you have to use the FieldIDs as Tokens</param>
        /// <returns>PKonfigAktionsCodesSet</returns>
		public static PKonfigAktionsCodesSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            return adapter.Fetch<PKonfigAktionsCodesSet>(parameters);
        }

		/// <summary>
		/// Find the single item of this set with a specific key
		/// </summary>
		/// <param name="aktion">Aktion</param>
		/// <param name="userName">UserName</param>
		/// <returns>PKonfigAktionsCodesItem</returns>
		public PKonfigAktionsCodesItem FindItem(short aktion, string userName)
		{
			Core.ComponentModel.PredicatePropertyCollection predicates = new Core.ComponentModel.PredicatePropertyCollection();
			// Both Aktion and UserName must match; searches only rows already loaded.
			predicates.AddEquals(PKonfigAktionsCodesItem.AktionFieldID, aktion);
			predicates.AddEquals(PKonfigAktionsCodesItem.UserNameFieldID, userName);
			return this.FindFirst(predicates);
		}
	}
}
