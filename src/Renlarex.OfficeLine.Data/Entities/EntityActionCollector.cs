/*
 * Walks an entity graph and turns each item's state into a queued action. Items appear before
 * their children, so a parent's insert precedes its children's. Deletions are queued children
 * first, so descendants are removed before their parent. A set first queues deletes for its
 * DeletedItems, then processes its live items.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities
{
    internal class EntityAction
    {
        public IEntityItem Entity;
        public EntityActionType Action;

        public EntityAction(IEntityItem entity, EntityActionType action)
        {
            Entity = entity;
            Action = action;
        }
    }

    internal static class EntityActionCollector
    {
        public static EntityActionCollection Collect(IEntity entity)
        {
            EntityActionCollection collectedEntities = new EntityActionCollection();
            // A null entity falls to the set branch, where the cast yields null and reading
            // DeletedItems throws NullReferenceException; a non-null entity that is neither kind
            // makes the cast throw InvalidCastException.
            IEntityItem item = entity as IEntityItem;
            if (item != null)
            {
                CollectEntityItemActions(item, collectedEntities);
            }
            else
            {
                CollectEntitySetActions((IEntitySet)entity, collectedEntities);
            }
            return collectedEntities;
        }

        public static EntityActionCollection CollectDeleted(IEntityItem entity)
        {
            EntityActionCollection collectedEntities = new EntityActionCollection();
            CollectEntitiesToDelete(entity, collectedEntities);
            return collectedEntities;
        }

        private static void CollectEntityItemActions(IEntityItem entityItem, EntityActionCollection collectedEntities)
        {
            // Any state not matched below queues nothing, but the item's children are still
            // walked.
            switch (entityItem.State)
            {
                case EntityDataState.New:
                    collectedEntities.AddItemAction(entityItem, EntityActionType.Insert);
                    break;
                case EntityDataState.Old:
                    // An Old item that IsDirty(false) reports unchanged queues nothing, yet its
                    // children can still queue their own actions.
                    if (entityItem.IsDirty(false))
                    {
                        collectedEntities.AddItemAction(entityItem, EntityActionType.Update);
                    }
                    break;
                case EntityDataState.ToDelete:
                    CollectEntitiesToDelete(entityItem, collectedEntities);
                    // This uses return, not break: CollectEntitiesToDelete has already queued
                    // every descendant for deletion, so walking the children again for insert or
                    // update would queue them twice.
                    return;
                case EntityDataState.ReadOnly:
                    // The read-only item is only flagged here; the flag turns into a failure when
                    // the actions are executed.
                    collectedEntities.AddItemAction(entityItem, EntityActionType.ReadOnlyError);
                    break;
            }

            foreach (IEntity child in entityItem.Container.Children)
            {
                IEntitySet entitySet = child as IEntitySet;
                if (entitySet != null)
                {
                    CollectEntitySetActions(entitySet, collectedEntities);
                }
                else
                {
                    IEntityItem childItem = child as IEntityItem;
                    if (childItem != null)
                    {
                        CollectEntityItemActions(childItem, collectedEntities);
                    }
                }
            }
        }

        private static void CollectEntitySetActions(IEntitySet entitySet, EntityActionCollection collectedEntities)
        {
            // Deletes for the removed items are queued ahead of the set's remaining inserts and
            // updates. The set is recorded only when it actually had deleted items.
            if (entitySet.DeletedItems.Count > 0)
            {
                foreach (IEntityItem deletedEntity in entitySet.DeletedItems)
                {
                    CollectEntitiesToDelete(deletedEntity, collectedEntities);
                }
                collectedEntities.AddDeletedItemsSet(entitySet);
            }

            foreach (IEntityItem entity in entitySet)
            {
                CollectEntityItemActions(entity, collectedEntities);
            }
        }

        /// <summary>
        /// Builds the post-order: for parent P with a child set holding C1 and C2, the queue gets
        /// Delete C1, Delete C2, Delete P. Every live item in child sets is deleted whatever its
        /// state, and the sets' own DeletedItems are not visited here.
        /// </summary>
        private static void CollectEntitiesToDelete(IEntityItem entityItem, EntityActionCollection collectedEntities)
        {
            foreach (IEntity child in entityItem.Container.Children)
            {
                IEntitySet entitySet = child as IEntitySet;
                if (entitySet != null)
                {
                    foreach (IEntityItem childItem in entitySet)
                    {
                        CollectEntitiesToDelete(childItem, collectedEntities);
                    }
                }
                else
                {
                    IEntityItem childItem = child as IEntityItem;
                    if (childItem != null)
                    {
                        CollectEntitiesToDelete(childItem, collectedEntities);
                    }
                }
            }
            collectedEntities.AddItemAction(entityItem, EntityActionType.Delete);
        }
    }
}
