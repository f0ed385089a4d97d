/*
 * Typed set of BuchungserfassungTDivItem records fetched through an IEntityAdapter by Mandant, or
 * by Tan together with Mandant. Each overload fills a QueryParameterList and passes it to the
 * parameter-list Fetch, which returns the adapter's result directly. FindItem picks an entry by ID
 * out of this set.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	
	[Serializable()]
	public class BuchungserfassungTDivSet : EntitySet<BuchungserfassungTDivItem>
	{
        #region Constructors/Destructors/Finalizers

        /// <summary>
        /// Default constructor
        /// </summary>
        public BuchungserfassungTDivSet() : base()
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
                return typeof(BuchungserfassungTDivItem);
            }
        }

        #region Fetchers

        public static BuchungserfassungTDivSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// uncommittedSnapshot defaults to false.
			return Fetch(adapter, mandant, false);
		}

		public static BuchungserfassungTDivSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// "Mandant" is written as a literal and must equal the item's MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static BuchungserfassungTDivSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungserfassungTDivSet>(parameters);
		}
		#endregion

		public BuchungserfassungTDivItem FindItem(int iD)
		{
			// Uses FindFirst on this set with the "ID" field name.
			return FindFirst("ID", iD);
		}

		/// <summary>
		/// Adds a Tan clause and a Mandant clause to one list. For example, tan 40 and mandant 1
		/// request entries carrying both values. Callers must always pass the snapshot flag, since
		/// no shorter overload exists for this pair.
		/// </summary>
		public static BuchungserfassungTDivSet Fetch(IEntityAdapter adapter, int tan, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Tan", tan);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
    }
}
