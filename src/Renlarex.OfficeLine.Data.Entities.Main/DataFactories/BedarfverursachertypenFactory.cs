/*
 * Gives callers one object for the records keyed by verursacherTyp: each method forwards its key
 * and the adapter to a static method on BedarfverursachertypenItem or BedarfverursachertypenSet
 * and returns that result unchanged. The adapter is handed over once at construction, so every
 * later call goes through that same adapter.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BedarfverursachertypenFactory : EntityFactory<BedarfverursachertypenItem, BedarfverursachertypenSet>
    {
        /// <summary>
        /// The adapter goes only to the EntityFactory base; the methods below reach it through the
        /// inherited Adapter member.
        /// </summary>
        public BedarfverursachertypenFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BedarfverursachertypenItem Create(System.Int16 verursacherTyp)
        {
            return BedarfverursachertypenItem.Create(Adapter, verursacherTyp);
        }
        //Fetch
        public BedarfverursachertypenItem GetItem(System.Int16 verursacherTyp)
        {
            // Same as the overload below, with uncommittedSnapshot fixed to false.
            return BedarfverursachertypenItem.Fetch(Adapter, verursacherTyp, false);
        }
        public BedarfverursachertypenItem GetItem(System.Int16 verursacherTyp, System.Boolean uncommittedSnapshot)
        {
            return BedarfverursachertypenItem.Fetch(Adapter, verursacherTyp, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int16 verursacherTyp)
        {
            return BedarfverursachertypenItem.Delete(Adapter, verursacherTyp);
        }

		//Fetch all items
		public BedarfverursachertypenSet GetList()
		{
			return BedarfverursachertypenSet.Fetch(Adapter, false);
		}
		public BedarfverursachertypenSet GetList(Boolean uncommittedSnapshot)
		{
			return BedarfverursachertypenSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
	#endregion
}
