/*
 * Handles records keyed by the string bilanzID and mandant by forwarding to BilanzdefinitionItem,
 * and lists filtered by mandant to BilanzdefinitionSet, with the inherited Adapter first.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BilanzdefinitionFactory : EntityFactory<BilanzdefinitionItem, BilanzdefinitionSet>
    {
        public BilanzdefinitionFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BilanzdefinitionItem Create(System.String bilanzID, System.Int16 mandant)
        {
            return BilanzdefinitionItem.Create(Adapter, bilanzID, mandant);
        }
        //Fetch
        public BilanzdefinitionItem GetItem(System.String bilanzID, System.Int16 mandant)
        {
            // Supplies false for uncommittedSnapshot; the next overload takes it from the caller.
            return BilanzdefinitionItem.Fetch(Adapter, bilanzID, mandant, false);
        }
        public BilanzdefinitionItem GetItem(System.String bilanzID, System.Int16 mandant, System.Boolean uncommittedSnapshot)
        {
            return BilanzdefinitionItem.Fetch(Adapter, bilanzID, mandant, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.String bilanzID, System.Int16 mandant)
        {
            // Returns the Boolean from BilanzdefinitionItem.Delete unchanged; bilanzID and mandant
            // go in the same order as for fetch.
            return BilanzdefinitionItem.Delete(Adapter, bilanzID, mandant);
        }

		//Fetch all items
		public BilanzdefinitionSet GetList(Int16 mandant)
		{
			// Only mandant is passed as a filter, so bilanzID plays no part in the list.
			return BilanzdefinitionSet.Fetch(Adapter, mandant, false);
		}
		public BilanzdefinitionSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BilanzdefinitionSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
	#endregion
}
