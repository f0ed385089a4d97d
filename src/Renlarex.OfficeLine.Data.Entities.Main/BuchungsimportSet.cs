/*
 * Typed set of BuchungsimportItem import definitions fetched through an IEntityAdapter, with a
 * lookup by Importdefinition among the set's items. Neither short Fetch overload adds a clause
 * parameter; they only pass on the snapshot flag.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	
	[Serializable()]
	public class BuchungsimportSet : EntitySet<BuchungsimportItem>
	{
        #region Constructors/Destructors/Finalizers

        /// <summary>
        /// Default constructor
        /// </summary>
        public BuchungsimportSet() : base()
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
                return typeof(BuchungsimportItem);
            }
        }

        #region Fetchers

        public static BuchungsimportSet Fetch(IEntityAdapter adapter)
		{
			// uncommittedSnapshot defaults to false.
			return Fetch(adapter, false);
		}

		public static BuchungsimportSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// The list carries only the snapshot flag and no clause, so no field restricts the
			// query.
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static BuchungsimportSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<BuchungsimportSet>(parameters);
		}
		#endregion

		public BuchungsimportItem FindItem(string importdefinition)
		{
			// Matches on the literal "Importdefinition", the same name as the item's key constant.
			return FindFirst("Importdefinition", importdefinition);
		}
    }
}
