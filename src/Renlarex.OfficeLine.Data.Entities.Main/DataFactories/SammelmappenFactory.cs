/*
 * Forwards Sammelmappen operations to SammelmappenItem and SammelmappenSet, each call carrying the
 * Adapter from the base class. Items are keyed by iD then mandant, and lists by mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class SammelmappenFactory : EntityFactory<SammelmappenItem, SammelmappenSet>
    {
        public SammelmappenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// The caller supplies iD; the factory does not allocate it.
        /// </summary>
        public SammelmappenItem Create(int iD, short mandant)
        {
            return SammelmappenItem.Create(this.Adapter, iD, mandant);
        }


        /// <summary>
        /// Fixes the snapshot flag to false.
        /// </summary>
        public SammelmappenItem GetItem(int iD, short mandant)
        {
            return SammelmappenItem.Fetch(this.Adapter, iD, mandant, false);
        }

        public SammelmappenItem GetItem(int iD, short mandant, bool uncommittedSnapshot)
        {
            return SammelmappenItem.Fetch(this.Adapter, iD, mandant, uncommittedSnapshot);
        }


        public bool Delete(int iD, short mandant)
        {
            return SammelmappenItem.Delete(this.Adapter, iD, mandant);
        }

        /// <summary>
        /// Returns every entry of the mandant without a snapshot.
        /// </summary>
        public SammelmappenSet GetList(short mandant)
        {
            return SammelmappenSet.Fetch(this.Adapter, mandant, false);
        }
        
        public SammelmappenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return SammelmappenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
