/*
 * Handles USysSetupItem entries identified by the three strings tree, token and property, and
 * loads the USysSetupSet list, over the IEntityAdapter given at construction. The factory only
 * forwards. Each method passes this.Adapter and its arguments, always in the same key order, to a
 * static method of the item or set type.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{

    /// <summary>
    /// Entity factory class for DataEntityUSysSetup
    /// </summary>
    public class USysSetupFactory : EntityFactory<USysSetupItem, USysSetupSet>
    {

        /// <summary>
        /// Creates a new DataEntityUSysSetupFactory instance.
        /// </summary>
        public USysSetupFactory(IEntityAdapter adapter) : base(adapter) { }

        public USysSetupItem Create(String tree, String token, String property) {
            return USysSetupItem.Create(this.Adapter, tree, token, property);
        }

		/// <summary>
		/// Passes false for uncommittedSnapshot, while the next overload lets the caller pick it
		/// for the same tree, token and property key.
		/// </summary>
		public USysSetupItem GetItem(String tree, String token, String property) {
			return USysSetupItem.Fetch(this.Adapter, tree, token, property, false);
		}

		public USysSetupItem GetItem(String tree, String token, String property, bool uncommittedSnapshot) {
			return USysSetupItem.Fetch(this.Adapter, tree, token, property, uncommittedSnapshot);
		}

        public bool Delete(String tree, String token, String property) {
            return USysSetupItem.Delete(this.Adapter, tree, token, property);
        }

        public USysSetupSet GetList() {
			return USysSetupSet.Fetch(this.Adapter, false);
		}

		public USysSetupSet GetList(bool uncommittedSnapshot) {
			return USysSetupSet.Fetch(this.Adapter, uncommittedSnapshot);
		}


    }
}
