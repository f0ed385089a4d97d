/*
 * Wraps the records of BelegartenAdressenItem and BelegartenAdressenSet, keyed by kennzeichen.
 * Creation, single fetch, delete and the full list each become one static call with the inherited
 * Adapter in front. No value is checked or changed on the way, so a key that matches nothing
 * reaches the static method just as the caller gave it.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BelegartenAdressenFactory : EntityFactory<BelegartenAdressenItem, BelegartenAdressenSet>
    {
        public BelegartenAdressenFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BelegartenAdressenItem Create(System.Int16 kennzeichen)
        {
            return BelegartenAdressenItem.Create(Adapter, kennzeichen);
        }
        //Fetch
        public BelegartenAdressenItem GetItem(System.Int16 kennzeichen)
        {
            // Defaults uncommittedSnapshot to false; use the overload below to pass true.
            return BelegartenAdressenItem.Fetch(Adapter, kennzeichen, false);
        }
        public BelegartenAdressenItem GetItem(System.Int16 kennzeichen, System.Boolean uncommittedSnapshot)
        {
            return BelegartenAdressenItem.Fetch(Adapter, kennzeichen, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int16 kennzeichen)
        {
            return BelegartenAdressenItem.Delete(Adapter, kennzeichen);
        }

		//Fetch all items
		public BelegartenAdressenSet GetList()
		{
			// Lists without any key filter, with the snapshot flag at false.
			return BelegartenAdressenSet.Fetch(Adapter, false);
		}
		public BelegartenAdressenSet GetList(Boolean uncommittedSnapshot)
		{
			return BelegartenAdressenSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
	#endregion
}
