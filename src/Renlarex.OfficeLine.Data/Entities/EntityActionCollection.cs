/*
 * Holds the result of one collection pass: the ordered item actions and the sets whose deleted
 * items were visited. The order of ItemActions is the order in which they are later executed.
 */
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Data.Entities
{
    internal class EntityActionCollection
    {
        private List<EntityAction> _itemActions;
        /// <summary>
        /// Sets recorded here have their DeletedItems cleared only after the whole save succeeds.
        /// </summary>
        private List<IEntitySet> _deletedItemsSets;

        public EntityActionCollection()
        {
            _itemActions = new List<EntityAction>();
            _deletedItemsSets = new List<IEntitySet>();
        }

        public void AddItemAction(IEntityItem entity, EntityActionType action)
        {
            _itemActions.Add(new EntityAction(entity, action));
        }

        public void AddDeletedItemsSet(IEntitySet entitySet)
        {
            _deletedItemsSets.Add(entitySet);
        }

        public List<EntityAction> ItemActions
        {
            get { return _itemActions; }
        }

        public List<IEntitySet> DeletedItemsSets
        {
            get { return _deletedItemsSets; }
        }
    }
}
