/*
 * Manages TicketItem entries keyed by the pair of user and property, and fetches the TicketSet
 * list, through the IEntityAdapter supplied at construction. No state is kept beyond that adapter.
 * Each method forwards this.Adapter and its arguments to a static method of the item or set type.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{

    /// <summary>
    /// Entity factory class for DataEntityTicket
    /// </summary>
    public class TicketFactory : EntityFactory<TicketItem, TicketSet>
    {

        /// <summary>
        /// Creates a new DataEntityTicketFactory instance.
        /// </summary>
        public TicketFactory(IEntityAdapter adapter) : base(adapter) { }

        public TicketItem Create(String user, String property) {
            return TicketItem.Create(this.Adapter, user, property);
        }

		public TicketItem GetItem(String user, String property) {
			return TicketItem.Fetch(this.Adapter, user, property, false);
		}

		public TicketItem GetItem(String user, String property, bool uncommittedSnapshot) {
			return TicketItem.Fetch(this.Adapter, user, property, uncommittedSnapshot);
		}

        /// <summary>
        /// Returns the result of TicketItem.Delete unchanged for the given user and property, in
        /// the same key order that Create uses.
        /// </summary>
        public bool Delete(String user, String property) {
            return TicketItem.Delete(this.Adapter, user, property);
        }

        public TicketSet GetList() {
			return TicketSet.Fetch(this.Adapter, false);
		}

		public TicketSet GetList(bool uncommittedSnapshot) {
			return TicketSet.Fetch(this.Adapter, uncommittedSnapshot);
		}


    }
}
