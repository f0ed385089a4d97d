/*
 * Routes creation, lookup and deletion of AzvKennzahlenItem records, which are keyed by a single
 * kennzahl string, and loading of the AzvKennzahlenSet list. All of these go through the
 * IEntityAdapter given at construction. The factory keeps no state of its own, and each call hands
 * this.Adapter and its arguments straight to a static method of the item or set type.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{

    /// <summary>
    /// Entity factory class for DataEntityAzvKennzahlen
    /// </summary>
    public class AzvKennzahlenFactory : EntityFactory<AzvKennzahlenItem, AzvKennzahlenSet>
    {

        /// <summary>
        /// Creates a new DataEntityAzvKennzahlenFactory instance.
        /// </summary>
        public AzvKennzahlenFactory(IEntityAdapter adapter) : base(adapter) { }

        public AzvKennzahlenItem Create(String kennzahl) {
            return AzvKennzahlenItem.Create(this.Adapter, kennzahl);
        }

		public AzvKennzahlenItem GetItem(String kennzahl) {
			return AzvKennzahlenItem.Fetch(this.Adapter, kennzahl, false);
		}

		public AzvKennzahlenItem GetItem(String kennzahl, bool uncommittedSnapshot) {
			return AzvKennzahlenItem.Fetch(this.Adapter, kennzahl, uncommittedSnapshot);
		}

        /// <summary>
        /// Returns the bool from AzvKennzahlenItem.Delete as it is, for the same kennzahl key that
        /// Create and GetItem take.
        /// </summary>
        public bool Delete(String kennzahl) {
            return AzvKennzahlenItem.Delete(this.Adapter, kennzahl);
        }

        public AzvKennzahlenSet GetList() {
			return AzvKennzahlenSet.Fetch(this.Adapter, false);
		}

		public AzvKennzahlenSet GetList(bool uncommittedSnapshot) {
			return AzvKennzahlenSet.Fetch(this.Adapter, uncommittedSnapshot);
		}


    }
}
