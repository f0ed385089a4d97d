/*
 * Provides creation, lookup and deletion of LeitzahlenItem records identified by land, verzeichnis
 * and leitzahl together, and loading of the LeitzahlenSet list. All calls run through the
 * IEntityAdapter given at construction. Each method passes this.Adapter and its arguments
 * unchanged to a static method of the item or set type.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{

    /// <summary>
    /// Entity factory class for DataEntityLeitzahlen
    /// </summary>
    public class LeitzahlenFactory : EntityFactory<LeitzahlenItem, LeitzahlenSet>
    {

        /// <summary>
        /// Creates a new DataEntityLeitzahlenFactory instance.
        /// </summary>
        public LeitzahlenFactory(IEntityAdapter adapter) : base(adapter) { }

        public LeitzahlenItem Create(String land, Int16 verzeichnis, String leitzahl) {
            return LeitzahlenItem.Create(this.Adapter, land, verzeichnis, leitzahl);
        }

		/// <summary>
		/// The key order is land, verzeichnis, leitzahl in every method here, and this overload
		/// passes false for uncommittedSnapshot.
		/// </summary>
		public LeitzahlenItem GetItem(String land, Int16 verzeichnis, String leitzahl) {
			return LeitzahlenItem.Fetch(this.Adapter, land, verzeichnis, leitzahl, false);
		}

		public LeitzahlenItem GetItem(String land, Int16 verzeichnis, String leitzahl, bool uncommittedSnapshot) {
			return LeitzahlenItem.Fetch(this.Adapter, land, verzeichnis, leitzahl, uncommittedSnapshot);
		}

        public bool Delete(String land, Int16 verzeichnis, String leitzahl) {
            return LeitzahlenItem.Delete(this.Adapter, land, verzeichnis, leitzahl);
        }

        public LeitzahlenSet GetList() {
			return LeitzahlenSet.Fetch(this.Adapter, false);
		}

		public LeitzahlenSet GetList(bool uncommittedSnapshot) {
			return LeitzahlenSet.Fetch(this.Adapter, uncommittedSnapshot);
		}


    }
}
