/*
 * Defines three serializable exceptions derived from OfficeLineException, each passing its own
 * fixed error number to every base constructor, so callers can tell them apart by number as well
 * as by type. TaskMissingPropertyException is what TaskBase.GetGenericParameter throws when a
 * requested name is not in its property dictionary.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    [Serializable]
    public class TaskMissingPropertyException : OfficeLineException
    {
        /// <summary>
        /// Der im Task benötigte Input-Parameter wurde noch nicht gesetzt.
        /// </summary>
        private const int TaskPropertyErrorNumber = 1202;

        /// <summary>
        /// Every constructor passes TaskPropertyErrorNumber first, so the error number stays 1202
        /// whichever message overload is used.
        /// </summary>
        public TaskMissingPropertyException() : base(TaskPropertyErrorNumber)
        {
        }

        public TaskMissingPropertyException(String message) : base(TaskPropertyErrorNumber, message)
        {
        }

        public TaskMissingPropertyException(String message, Exception innerException)
            : base(TaskPropertyErrorNumber, message, innerException)
        {
        }

        /// <summary>
        /// Used when deserializing; together with [Serializable] it follows the standard .NET
        /// exception serialization pattern and forwards everything to the base.
        /// </summary>
        protected TaskMissingPropertyException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }

    [Serializable]
    public class TaskCreateException : OfficeLineException
    {
        /// <summary>
        /// Task konnte nicht erstellt werden (Ausnahmefall).
        /// </summary>
        private const int TaskCreateErrorNumber = 1201;

        public TaskCreateException() : base(TaskCreateErrorNumber)
        {
        }

        public TaskCreateException(String message) : base(TaskCreateErrorNumber, message)
        {
        }

        public TaskCreateException(String message, Exception innerException)
            : base(TaskCreateErrorNumber, message, innerException)
        {
        }

        protected TaskCreateException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }

    [Serializable]
    public class TaskIncorrectUseException : OfficeLineException
    {
        /// <summary>
        /// Ein Task wurde falsch oder unvollständig parametriert.
        /// </summary>
        private const int TaskIncorrectUseErrorNumber = 1203;

        public TaskIncorrectUseException()
            : base(TaskIncorrectUseErrorNumber)
        { }

        /// <summary>
        /// The string is a task type name, not a message: it is formatted into a resource text, so
        /// a ready-made message passed here would end up embedded in that text.
        /// </summary>
        public TaskIncorrectUseException(String taskTypeName)
            : base(TaskIncorrectUseErrorNumber, Properties.Resources.TaskIncorrectUseErrorInfoFormat(taskTypeName))
        { }

        public TaskIncorrectUseException(String taskTypeName, Exception innerException)
            : base(TaskIncorrectUseErrorNumber, Properties.Resources.TaskIncorrectUseErrorInfoFormat(taskTypeName), innerException)
        { }

        protected TaskIncorrectUseException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        { }

    }
}
