/*
 * Factories for entity-layer exceptions: each builds a specific exception type and passes it
 * through DataExceptionManager.TraceException. The result is returned rather than thrown, so
 * callers write throw with the call, as EntityAdapter does. The item overloads cast the item to
 * IEntity for the exception constructor.
 */
using System;
using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data.Entities
{
    internal static class EntityExceptionManager
    {
        internal static Exception EntityMultiSaveNotSupported()
        {
            return DataExceptionManager.TraceException(
                new NotSupportedException(Resources.EntityMultiSaveNotSupportedException));
        }

        internal static Exception EntityReadOnly(IEntityItem item, EntityActionType action)
        {
            return DataExceptionManager.TraceException(
                new EntityReadOnlyException((IEntity)item, action));
        }

        internal static Exception EntityConcurrency(IEntityItem item, EntityActionType action)
        {
            return DataExceptionManager.TraceException(
                new EntityConcurrencyException((IEntity)item, action));
        }

        internal static Exception EntityExecution(IEntityItem item, EntityActionType action, Exception innerException)
        {
            return DataExceptionManager.TraceException(
                new EntityExecutionException((IEntity)item, action, innerException));
        }

        /// <summary>
        /// Fetch failures carry only the entity type name, since a failed fetch may have no usable
        /// entity to report.
        /// </summary>
        internal static Exception EntityFetch(string entityTypeName, Exception innerException)
        {
            return DataExceptionManager.TraceException(
                new EntityFetchException(entityTypeName, innerException));
        }
    }
}
