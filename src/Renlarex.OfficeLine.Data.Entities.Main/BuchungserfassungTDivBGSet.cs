/*
 * Typed set of BuchungserfassungTDivBGItem records fetched through an IEntityAdapter, either for
 * one Mandant or for one Tan within one Mandant. Every overload ends in the parameter-list Fetch,
 * which returns the adapter's result as the whole set. FindItem looks up an entry by ID among
 * those held by the set.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	
	[Serializable()]
	public class BuchungserfassungTDivBGSet : EntitySet<BuchungserfassungTDivBGItem>
	{
        #region Constructors/Destructors/Finalizers

        /// <summary>
        /// Default constructor
        /// </summary>
        public BuchungserfassungTDivBGSet() : base()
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
                return typeof(BuchungserfassungTDivBGItem);
            }
        }

        #region Fetchers

        public static BuchungserfassungTDivBGSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Passes false for uncommittedSnapshot.
			return Fetch(adapter, mandant, false);
		}

		public static BuchungserfassungTDivBGSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" must stay in step with the item's MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static BuchungserfassungTDivBGSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungserfassungTDivBGSet>(parameters);
		}
		#endregion

		public BuchungserfassungTDivBGItem FindItem(int iD)
		{
			// Matches on the field named "ID" through FindFirst on this set.
			return FindFirst("ID", iD);
		}

		/// <summary>
		/// Both clause parameters go into the same list. For example, tan 17 and mandant 2 yield a
		/// list carrying Tan=17 and Mandant=2. Unlike the Mandant-only lookup, this overload has no
		/// shorter form that defaults uncommittedSnapshot.
		/// </summary>
		public static BuchungserfassungTDivBGSet Fetch(IEntityAdapter adapter, int tan, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Tan", tan);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
    }
}
