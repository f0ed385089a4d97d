/*
 * Routes Rabattlisten operations to static members of RabattlistenItem and RabattlistenSet,
 * passing the inherited Adapter. Items are keyed by mandant then iD, and lists by mandant alone.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    public class RabattlistenFactory : EntityFactory<RabattlistenItem, RabattlistenSet>
    {
        public RabattlistenFactory(IEntityAdapter adapter) : base(adapter)
        {
        }

        /// <summary>
        /// Both key parts come from the caller; the factory does not allocate iD.
        /// </summary>
        public RabattlistenItem Create(short mandant, int iD)
        {
            return RabattlistenItem.Create(this.Adapter, mandant, iD);
        }


        /// <summary>
        /// Calls Fetch with uncommittedSnapshot false, otherwise matching the overload below.
        /// </summary>
        public RabattlistenItem GetItem(short mandant, int iD)
        {
            return RabattlistenItem.Fetch(this.Adapter, mandant, iD, false);
        }

        public RabattlistenItem GetItem(short mandant, int iD, bool uncommittedSnapshot)
        {
            return RabattlistenItem.Fetch(this.Adapter, mandant, iD, uncommittedSnapshot);
        }


        public bool Delete(short mandant, int iD)
        {
            return RabattlistenItem.Delete(this.Adapter, mandant, iD);
        }

        /// <summary>
        /// Lists all entries for one mandant without a snapshot.
        /// </summary>
        public RabattlistenSet GetList(short mandant)
        {
            return RabattlistenSet.Fetch(this.Adapter, mandant, false);
        }
        
        public RabattlistenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return RabattlistenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
    }
}
