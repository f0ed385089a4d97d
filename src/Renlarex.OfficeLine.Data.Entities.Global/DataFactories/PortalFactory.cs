/*
 * Gives access to PortalItem entries keyed by a single property string and to the PortalSet list,
 * all over the IEntityAdapter handed to the base EntityFactory. Each method forwards to a static
 * method on PortalItem or PortalSet with this.Adapter first.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{

    /// <summary>
    /// Entity factory class for DataEntityPortal
    /// </summary>
    public class PortalFactory : EntityFactory<PortalItem, PortalSet>
    {

        /// <summary>
        /// Creates a new DataEntityPortalFactory instance.
        /// </summary>
        public PortalFactory(IEntityAdapter adapter) : base(adapter) { }

        public PortalItem Create(String property) {
            return PortalItem.Create(this.Adapter, property);
        }

		/// <summary>
		/// Same as the two-argument overload with uncommittedSnapshot set to false.
		/// </summary>
		public PortalItem GetItem(String property) {
			return PortalItem.Fetch(this.Adapter, property, false);
		}

		public PortalItem GetItem(String property, bool uncommittedSnapshot) {
			return PortalItem.Fetch(this.Adapter, property, uncommittedSnapshot);
		}

        public bool Delete(String property) {
            return PortalItem.Delete(this.Adapter, property);
        }

        public PortalSet GetList() {
			return PortalSet.Fetch(this.Adapter, false);
		}

		public PortalSet GetList(bool uncommittedSnapshot) {
			return PortalSet.Fetch(this.Adapter, uncommittedSnapshot);
		}


    }
}
