/*
 * Wraps BesteuerungsartenItem and BesteuerungsartenSet, whose records are keyed by a single Int16
 * nummer, in create, fetch, delete and list methods that add the inherited Adapter.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BesteuerungsartenFactory : EntityFactory<BesteuerungsartenItem, BesteuerungsartenSet>
    {
        public BesteuerungsartenFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BesteuerungsartenItem Create(System.Int16 nummer)
        {
            return BesteuerungsartenItem.Create(Adapter, nummer);
        }
        //Fetch
        public BesteuerungsartenItem GetItem(System.Int16 nummer)
        {
            // Works like the overload below with false for uncommittedSnapshot.
            return BesteuerungsartenItem.Fetch(Adapter, nummer, false);
        }
        public BesteuerungsartenItem GetItem(System.Int16 nummer, System.Boolean uncommittedSnapshot)
        {
            return BesteuerungsartenItem.Fetch(Adapter, nummer, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int16 nummer)
        {
            // Reports exactly the Boolean from BesteuerungsartenItem.Delete; no lookup comes
            // before it.
            return BesteuerungsartenItem.Delete(Adapter, nummer);
        }

		//Fetch all items
		public BesteuerungsartenSet GetList()
		{
			// An unfiltered list: only the adapter and the false flag are passed.
			return BesteuerungsartenSet.Fetch(Adapter, false);
		}
		public BesteuerungsartenSet GetList(Boolean uncommittedSnapshot)
		{
			return BesteuerungsartenSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
	#endregion
}
