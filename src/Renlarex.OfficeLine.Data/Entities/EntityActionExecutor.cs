/*
 * Runs the collected actions in list order through a supplied delegate and stops at the first
 * failure. It records which action was running when that failure happened.
 */
namespace Renlarex.OfficeLine.Data.Entities
{
    internal class EntityActionExecutor
    {
        private EntityActionCollection _collectedEntities;
        private EntityAction _actionWhichFailed;

        public EntityActionExecutor(EntityActionCollection collectedEntities)
        {
            _collectedEntities = collectedEntities;
        }

        public IDataAccessResult<IEntity> ExecuteDataActions(EntityDataAction entityDataAction, EntitySaveOptions options)
        {
            foreach (EntityAction entityAction in _collectedEntities.ItemActions)
            {
                // The action is recorded before the call, so if the delegate throws,
                // ActionWhichFailed still names the action that threw.
                _actionWhichFailed = entityAction;
                IDataAccessResultState result = entityDataAction(entityAction, options);
                if (!result.IsSucceeded)
                {
                    _actionWhichFailed = entityAction;
                    return new EntityResponse((IEntity) entityAction.Entity, result);
                }
            }
            _actionWhichFailed = null;

            // On success, ItemsAffected is the number of actions run, not a database row count.
            return new EntityResponse(new DataAccessResultState(true, _collectedEntities.ItemActions.Count, DataAccessReasonForFailure.None));
        }

        public EntityAction ActionWhichFailed
        {
            get { return _actionWhichFailed; }
        }
    }
}
