/*
 * Lets callers create, fetch and delete AzvKapitelItem records keyed by an Int16 kapNr, and fetch
 * the whole AzvKapitelSet. Each method passes this.Adapter, which comes from the base
 * EntityFactory, to a static method on the item or set type, followed by its own arguments
 * unchanged.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{

    /// <summary>
    /// Entity factory class for DataEntityAzvKapitel
    /// </summary>
    public class AzvKapitelFactory : EntityFactory<AzvKapitelItem, AzvKapitelSet>
    {

        /// <summary>
        /// Creates a new DataEntityAzvKapitelFactory instance.
        /// </summary>
        public AzvKapitelFactory(IEntityAdapter adapter) : base(adapter) { }

        public AzvKapitelItem Create(Int16 kapNr) {
            return AzvKapitelItem.Create(this.Adapter, kapNr);
        }

		/// <summary>
		/// Shorthand for the two-argument overload with uncommittedSnapshot set to false, so both
		/// read through the same Fetch call.
		/// </summary>
		public AzvKapitelItem GetItem(Int16 kapNr) {
			return AzvKapitelItem.Fetch(this.Adapter, kapNr, false);
		}

		public AzvKapitelItem GetItem(Int16 kapNr, bool uncommittedSnapshot) {
			return AzvKapitelItem.Fetch(this.Adapter, kapNr, uncommittedSnapshot);
		}

        public bool Delete(Int16 kapNr) {
            return AzvKapitelItem.Delete(this.Adapter, kapNr);
        }

        public AzvKapitelSet GetList() {
			return AzvKapitelSet.Fetch(this.Adapter, false);
		}

		public AzvKapitelSet GetList(bool uncommittedSnapshot) {
			return AzvKapitelSet.Fetch(this.Adapter, uncommittedSnapshot);
		}


    }
}
