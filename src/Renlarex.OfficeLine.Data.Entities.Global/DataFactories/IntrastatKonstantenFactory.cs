/*
 * Creates, fetches and deletes IntrastatKonstantenItem entries addressed by the three-part key of
 * country, typ and name, and loads the IntrastatKonstantenSet list. The factory only binds these
 * static calls to the IEntityAdapter it received at construction. It passes this.Adapter first and
 * the key parts unchanged after it.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{

    /// <summary>
    /// Entity factory class for DataEntityIntrastatKonstanten
    /// </summary>
    public class IntrastatKonstantenFactory : EntityFactory<IntrastatKonstantenItem, IntrastatKonstantenSet>
    {

        /// <summary>
        /// Creates a new DataEntityIntrastatKonstantenFactory instance.
        /// </summary>
        public IntrastatKonstantenFactory(IEntityAdapter adapter) : base(adapter) { }

        public IntrastatKonstantenItem Create(Int16 country, Int16 typ, String name) {
            return IntrastatKonstantenItem.Create(this.Adapter, country, typ, name);
        }

		/// <summary>
		/// Passes false for uncommittedSnapshot, while the overload below lets the caller choose
		/// that flag for the same key.
		/// </summary>
		public IntrastatKonstantenItem GetItem(Int16 country, Int16 typ, String name) {
			return IntrastatKonstantenItem.Fetch(this.Adapter, country, typ, name, false);
		}

		public IntrastatKonstantenItem GetItem(Int16 country, Int16 typ, String name, bool uncommittedSnapshot) {
			return IntrastatKonstantenItem.Fetch(this.Adapter, country, typ, name, uncommittedSnapshot);
		}

        /// <summary>
        /// All three key parts go to Delete in the same order that Create and GetItem use.
        /// </summary>
        public bool Delete(Int16 country, Int16 typ, String name) {
            return IntrastatKonstantenItem.Delete(this.Adapter, country, typ, name);
        }

        public IntrastatKonstantenSet GetList() {
			return IntrastatKonstantenSet.Fetch(this.Adapter, false);
		}

		public IntrastatKonstantenSet GetList(bool uncommittedSnapshot) {
			return IntrastatKonstantenSet.Fetch(this.Adapter, uncommittedSnapshot);
		}


    }
}
