/*
 * Base class for adapters that fetch, save and delete entity graphs; subclasses supply the
 * per-item Do primitives and the begin and end hooks. A save collects actions, checks multi-save
 * support, runs DoBeginSave, executes each action through ExecuteEntityDataAction, and calls
 * DoEndSave. It then clears deleted-item lists on success, or throws a typed exception when
 * failOnError is set. After each successful primitive, the Commit methods update the entity's
 * in-memory state before the next action runs.
 */
using System;
using System.Runtime.CompilerServices;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities
{
    public abstract class EntityAdapter : IEntityAdapter
    {
        protected EntityAdapter()
        {
        }


        protected abstract IDataAccessResultState DoFillItem(IEntityItem item, QueryParameterList parameters);
        protected abstract IDataAccessResultState DoFillList(IEntitySet list, QueryParameterList parameters);
        protected abstract IDataAccessResultState DoDelete(IEntityItem item);
        protected abstract IDataAccessResultState DoUpdate(IEntityItem item, EntitySaveOptions options);
        protected abstract IDataAccessResultState DoInsert(IEntityItem item, EntitySaveOptions options);
        /// <summary>
        /// When this is false, any save or delete that yields more than one action throws before
        /// any primitive runs.
        /// </summary>
        protected abstract bool SupportsMultipleSave { get; }

        /// <summary>
        /// Both hooks receive the action count; DoEndSave also gets the overall outcome and runs
        /// whether execution succeeded or failed.
        /// </summary>
        protected abstract void DoBeginSave(int count);
        protected abstract void DoEndSave(int count, bool succeeded);

        public T Create<T>() where T : IEntity, new()
        {
            T entity = new T();
            // Assigning Adapter ties each created entity to the adapter that made it.
            entity.Adapter = this;
            return entity;
        }

        /// <summary>
        /// For an item type, a successful query with no rows returns default(T) rather than an
        /// empty item; a failed query throws.
        /// </summary>
        public T Fetch<T>(QueryParameterList parameters) where T : IEntity, new()
        {
            T entity = default(T);
            IDataAccessResultState result = FetchCore(parameters, out entity);
            if (result.IsSucceeded)
            {
                return entity;
            }
            else
            {
                // On failure, FetchCore leaves the created entity in place, so its EntityType name
                // is available for the exception.
                throw EntityExceptionManager.EntityFetch(entity.EntityType.Name, result.ExceptionOccurred);
            }
        }

        /// <summary>
        /// Wraps the entity and the result state without throwing; a failure is reported only
        /// through the state.
        /// </summary>
        public IDataAccessResult<IEntity> TryFetch<T>(QueryParameterList parameters) where T : IEntity, new()
        {
            T entity = default(T);
            IDataAccessResultState result = FetchCore(parameters, out entity);
            return new EntityResponse(entity, result);
        }

        private IDataAccessResultState FetchCore<T>(QueryParameterList parameters, out T entity) where T : IEntity, new()
        {
            entity = this.Create<T>();

            if (entity is IEntityItem)
            {
                IDataAccessResultState result = DoFillItem((IEntityItem)entity, parameters);
                // A successful item fetch that affects zero rows is treated as not found and
                // clears the entity. A list fetch keeps an empty set instead.
                if (result.IsSucceeded && result.ItemsAffected == 0)
                {
                    entity = default(T);
                }
                return result;
            }
            return DoFillList((IEntitySet)entity, parameters);
        }

        public void Save(IEntity entity)
        {
            this.Save(entity, EntitySaveOptions.Default);
        }

        public IDataAccessResult<IEntity> TrySave(IEntity entity)
        {
            return this.TrySave(entity, EntitySaveOptions.Default);
        }

        public void Save(IEntity entity, EntitySaveOptions options)
        {
            // Save throws on any failure, while TrySave below returns the failed result.
            Execute(EntityActionCollector.Collect(entity), true, options);
        }

        public IDataAccessResult<IEntity> TrySave(IEntity entity, EntitySaveOptions options)
        {
            return Execute(EntityActionCollector.Collect(entity), false, options);
        }

        public void Delete(IEntityItem item)
        {
            // Delete queues the item and all its descendants whatever their states, children
            // first.
            Execute(EntityActionCollector.CollectDeleted(item), true, EntitySaveOptions.Default);
        }

        public IDataAccessResultState TryDelete(IEntityItem item)
        {
            return Execute(EntityActionCollector.CollectDeleted(item), false, EntitySaveOptions.Default).State;
        }

        private IDataAccessResult<IEntity> Execute(EntityActionCollection entityActions, bool failOnError, EntitySaveOptions options)
        {
            IDataAccessResult<IEntity> result = null;

            // An empty action list succeeds with zero affected items, and the begin and end hooks
            // are never called.
            if (entityActions.ItemActions.Count == 0)
            {
                return new EntityResponse(new DataAccessResultState(true, 0, DataAccessReasonForFailure.None));
            }

            // For example, a New item with one New child yields two Insert actions and throws here
            // when the adapter lacks multiple-save support.
            if (entityActions.ItemActions.Count > 1 && !SupportsMultipleSave)
            {
                throw EntityExceptionManager.EntityMultiSaveNotSupported();
            }

            EntityActionExecutor entityActionExecutor = new EntityActionExecutor(entityActions);

            DoBeginSave(entityActions.ItemActions.Count);
            try
            {
                // An exception from a primitive becomes a failed response, so DoEndSave and the
                // failOnError mapping still run.
                result = entityActionExecutor.ExecuteDataActions(new EntityDataAction(this.ExecuteEntityDataAction), options);
            }
            catch (Exception error)
            {
                result = new EntityResponse(error);
            }
            finally 
            {
                DoEndSave(entityActions.ItemActions.Count, result.State.IsSucceeded);
            }

            if (result.State.IsSucceeded)
            {
                // DeletedItems are cleared only after every action has succeeded, so a failed save
                // leaves them in place to be retried.
                foreach (IEntitySet entitySet in entityActions.DeletedItemsSets)
                {
                    entitySet.DeletedItems.Clear();
                }
            }
            else if (failOnError)
            {
                // The failure reason picks the exception type, and ActionWhichFailed supplies the
                // entity and action it reports.
                if (result.State.ReasonForFailure == DataAccessReasonForFailure.ReadOnly)
                {
                    throw EntityExceptionManager.EntityReadOnly(entityActionExecutor.ActionWhichFailed.Entity, entityActionExecutor.ActionWhichFailed.Action);
                }
                else if (result.State.ReasonForFailure == DataAccessReasonForFailure.Concurrency)
                {
                    throw EntityExceptionManager.EntityConcurrency(entityActionExecutor.ActionWhichFailed.Entity, entityActionExecutor.ActionWhichFailed.Action);
                }
                else
                {
                    throw EntityExceptionManager.EntityExecution(entityActionExecutor.ActionWhichFailed.Entity, entityActionExecutor.ActionWhichFailed.Action, result.State.ExceptionOccurred);
                }
            }

            return result;
        }

        private IDataAccessResultState ExecuteEntityDataAction(EntityAction entityAction, EntitySaveOptions options)
        {
            // The read-only check comes before the action switch, so even an update or delete
            // queued for a read-only item fails.
            if (entityAction.Entity.State == EntityDataState.ReadOnly)
            {
                return new DataAccessResultState(false, 0, DataAccessReasonForFailure.ReadOnly);
            }

            switch (entityAction.Action)
            {
                case EntityActionType.Insert:
                    IDataAccessResultState insertResult = DoInsert(entityAction.Entity, options);
                    if (insertResult.IsSucceeded)
                    {
                        // The parent's insert commits before its children's actions run, so
                        // UpdateConstrainedData can pass data to New children ahead of their own
                        // inserts.
                        CommitInsert((IEntityItem)entityAction.Entity);
                    };
                    return insertResult;

                case EntityActionType.Update:
                    IDataAccessResultState updateResult = DoUpdate(entityAction.Entity, options);
                    if (updateResult.IsSucceeded)
                    {
                        CommitUpdate((IEntityItem)entityAction.Entity);
                    }
                    return updateResult;

                case EntityActionType.Delete:
                    IDataAccessResultState deleteResult = DoDelete(entityAction.Entity);
                    if (deleteResult.IsSucceeded)
                    {
                        CommitDelete((IEntityItem)entityAction.Entity);
                    }
                    return deleteResult;

                case EntityActionType.ReadOnlyError:
                    return new DataAccessResultState(false, 0, DataAccessReasonForFailure.ReadOnly);
            }

            return null;
        }

        private static void CommitInsert(IEntityItem item)
        {
            // AcceptChanges runs first, then the state moves to Old; a ReadOnly state is left as
            // it is.
            item.Container.AcceptChanges();

            if (item.State != EntityDataState.ReadOnly)
            {
                item.State = EntityDataState.Old;
            }

            // Only direct children are examined: New items inside child sets and New direct child
            // items.
            foreach (object column in item.Container.Children)
            {
                IEntitySet entityListValue = column as IEntitySet;
                if (entityListValue != null)
                {
                    foreach (IEntityItem entity in entityListValue)
                    {
                        if (entity.State == EntityDataState.New)
                        {
                            item.UpdateConstrainedData(entity);
                        }
                    }
                }
                else
                {
                    IEntityItem entityItemValue = column as IEntityItem;
                    if (entityItemValue != null && entityItemValue.State == EntityDataState.New)
                    {
                        item.UpdateConstrainedData(entityItemValue);
                    }
                }
            }
        }

        private static void CommitUpdate(IEntityItem item)
        {
            item.Container.AcceptChanges();
            if (item.State != EntityDataState.ReadOnly)
            {
                item.State = EntityDataState.Old;
            }
        }

        private static void CommitDelete(IEntityItem item)
        {
            // A deleted item reverts to New, so saving it again would queue an insert.
            item.State = EntityDataState.New;
        }    
    }
}
