/*
 * Forwards requests for records keyed by mandant, nummernkreis and jahr to BelegnachweiseItem, and
 * lists filtered by mandant to BelegnachweiseSet, always adding the inherited Adapter. Overloads
 * without uncommittedSnapshot pass false.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BelegnachweiseFactory : EntityFactory<BelegnachweiseItem, BelegnachweiseSet>
    {
        public BelegnachweiseFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BelegnachweiseItem Create(System.Int16 mandant, System.String nummernkreis, System.Int16 jahr)
        {
            return BelegnachweiseItem.Create(Adapter, mandant, nummernkreis, jahr);
        }
        //Fetch
        public BelegnachweiseItem GetItem(System.Int16 mandant, System.String nummernkreis, System.Int16 jahr)
        {
            // mandant and jahr are both Int16 with nummernkreis between them, so exchanging them
            // still compiles: mandant 3 and jahr 5 sent the wrong way round would ask for mandant
            // 5 and jahr 3.
            return BelegnachweiseItem.Fetch(Adapter, mandant, nummernkreis, jahr, false);
        }
        public BelegnachweiseItem GetItem(System.Int16 mandant, System.String nummernkreis, System.Int16 jahr, System.Boolean uncommittedSnapshot)
        {
            return BelegnachweiseItem.Fetch(Adapter, mandant, nummernkreis, jahr, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int16 mandant, System.String nummernkreis, System.Int16 jahr)
        {
            return BelegnachweiseItem.Delete(Adapter, mandant, nummernkreis, jahr);
        }

		//Fetch all items
		public BelegnachweiseSet GetList(Int16 mandant)
		{
			// mandant is the only list filter; nummernkreis and jahr are not used.
			return BelegnachweiseSet.Fetch(Adapter, mandant, false);
		}
		public BelegnachweiseSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BelegnachweiseSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
	#endregion
}
