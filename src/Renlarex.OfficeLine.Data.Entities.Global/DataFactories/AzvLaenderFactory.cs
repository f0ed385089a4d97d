/*
 * Exposes AzvLaenderItem records, keyed by a landCode string, and the AzvLaenderSet list through
 * one object bound to an IEntityAdapter. Create, GetItem and Delete forward to static methods on
 * AzvLaenderItem, and GetList forwards to AzvLaenderSet.Fetch, always with this.Adapter as the
 * first argument.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{

    /// <summary>
    /// Entity factory class for DataEntityAzvLaender
    /// </summary>
    public class AzvLaenderFactory : EntityFactory<AzvLaenderItem, AzvLaenderSet>
    {

        /// <summary>
        /// Creates a new DataEntityAzvLaenderFactory instance.
        /// </summary>
        public AzvLaenderFactory(IEntityAdapter adapter) : base(adapter) { }

        public AzvLaenderItem Create(String landCode) {
            return AzvLaenderItem.Create(this.Adapter, landCode);
        }

		public AzvLaenderItem GetItem(String landCode) {
			return AzvLaenderItem.Fetch(this.Adapter, landCode, false);
		}

		public AzvLaenderItem GetItem(String landCode, bool uncommittedSnapshot) {
			return AzvLaenderItem.Fetch(this.Adapter, landCode, uncommittedSnapshot);
		}

        public bool Delete(String landCode) {
            return AzvLaenderItem.Delete(this.Adapter, landCode);
        }

        /// <summary>
        /// Calls the same Fetch as the overload below, with uncommittedSnapshot fixed to false.
        /// </summary>
        public AzvLaenderSet GetList() {
			return AzvLaenderSet.Fetch(this.Adapter, false);
		}

		public AzvLaenderSet GetList(bool uncommittedSnapshot) {
			return AzvLaenderSet.Fetch(this.Adapter, uncommittedSnapshot);
		}


    }
}
