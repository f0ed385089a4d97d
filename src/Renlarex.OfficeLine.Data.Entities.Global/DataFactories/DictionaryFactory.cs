/*
 * Handles DictionaryItem entries identified by the pair of language and expression, plus the
 * DictionarySet list, over the IEntityAdapter passed to the base EntityFactory. Each method
 * forwards to a static method of the item or set type with this.Adapter first, so the adapter
 * given at construction decides where every call goes.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Global.DataFactories
{

    /// <summary>
    /// Entity factory class for DataEntityDictionary
    /// </summary>
    public class DictionaryFactory : EntityFactory<DictionaryItem, DictionarySet>
    {

        /// <summary>
        /// Creates a new DataEntityDictionaryFactory instance.
        /// </summary>
        public DictionaryFactory(IEntityAdapter adapter) : base(adapter) { }

        public DictionaryItem Create(String language, String expression) {
            return DictionaryItem.Create(this.Adapter, language, expression);
        }

		/// <summary>
		/// Both strings together make up the key. They are passed in the same order, language
		/// before expression, as in Create and Delete, and uncommittedSnapshot is fixed to false
		/// here.
		/// </summary>
		public DictionaryItem GetItem(String language, String expression) {
			return DictionaryItem.Fetch(this.Adapter, language, expression, false);
		}

		public DictionaryItem GetItem(String language, String expression, bool uncommittedSnapshot) {
			return DictionaryItem.Fetch(this.Adapter, language, expression, uncommittedSnapshot);
		}

        public bool Delete(String language, String expression) {
            return DictionaryItem.Delete(this.Adapter, language, expression);
        }

        public DictionarySet GetList() {
			return DictionarySet.Fetch(this.Adapter, false);
		}

		public DictionarySet GetList(bool uncommittedSnapshot) {
			return DictionarySet.Fetch(this.Adapter, uncommittedSnapshot);
		}


    }
}
