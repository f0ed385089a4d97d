/*
 * Gives BelegeImportItem and BelegeImportSet a factory front end. importID and mandant identify
 * one record for create, fetch and delete, while lists are filtered by mandant only. Every call
 * adds the inherited Adapter and otherwise passes its arguments straight through.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BelegeImportFactory : EntityFactory<BelegeImportItem, BelegeImportSet>
    {
        public BelegeImportFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BelegeImportItem Create(System.Int32 importID, System.Int16 mandant)
        {
            return BelegeImportItem.Create(Adapter, importID, mandant);
        }
        //Fetch
        public BelegeImportItem GetItem(System.Int32 importID, System.Int16 mandant)
        {
            // Fixes uncommittedSnapshot to false; the next overload forwards the caller's value
            // instead.
            return BelegeImportItem.Fetch(Adapter, importID, mandant, false);
        }
        public BelegeImportItem GetItem(System.Int32 importID, System.Int16 mandant, System.Boolean uncommittedSnapshot)
        {
            return BelegeImportItem.Fetch(Adapter, importID, mandant, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int32 importID, System.Int16 mandant)
        {
            // The Boolean result is whatever BelegeImportItem.Delete reports; this method adds no
            // check of its own.
            return BelegeImportItem.Delete(Adapter, importID, mandant);
        }

		//Fetch all items
		public BelegeImportSet GetList(Int16 mandant)
		{
			return BelegeImportSet.Fetch(Adapter, mandant, false);
		}
		public BelegeImportSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BelegeImportSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
	#endregion
}
