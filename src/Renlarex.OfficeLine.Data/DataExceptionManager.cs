/*
 * Factory methods that build the exceptions thrown by the data-access layer. Every method creates
 * an exception, passes it through TraceException, and returns it without throwing, so callers
 * write throw DataExceptionManager.Something() and the stack trace starts at the caller.
 * TraceException logs each exception as a warning with its full text before it is raised. Most
 * messages come from the assembly's resource strings; the rowset index and name variants format
 * the offending value into their resource message.
 */
using System;
using System.Collections.Generic;
using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data
{
    internal static class DataExceptionManager
    {
        /// <summary>
        /// Returns the same instance it receives, so a factory method can wrap construction and
        /// logging in one expression.
        /// </summary>
        internal static Exception TraceException(Exception e)
        {
            // The message is passed as a delegate, so the string.Format call with the exception's
            // full ToString output runs only when that delegate is invoked.
            Logger.LogWarning(() => string.Format("Es ist eine Ausnahme beim Datenzugriff aufgetreten: {0}", e));

            return e;
        }

        internal static Exception ArgumentNull(string parameterName)
        {
            return TraceException(new ArgumentNullException(parameterName));
        }

        internal static Exception ArgumentOutOfRange(string parameterName)
        {
            return TraceException(new ArgumentOutOfRangeException(parameterName));
        }

        internal static Exception NotSupported(string message)
        {
            return TraceException(new NotSupportedException(message));
        }

        internal static Exception NotSupported()
        {
            return TraceException(new NotSupportedException(Resources.NotSupportedExceptionMessage));
        }

        /// <summary>
        /// Both command factories build the same CommandExecutionException from the command text,
        /// device information and the original driver exception. Only the method names differ.
        /// </summary>
        internal static Exception CommandAdodbException(string commandText, string deviceInfo, Exception innerException)
        {
            return TraceException(new CommandExecutionException(commandText, deviceInfo, innerException));
        }

        internal static Exception CommandAdonetException(string commandText, string deviceInfo, Exception innerException)
        {
            return TraceException(new CommandExecutionException(commandText, deviceInfo, innerException));
        }

        internal static Exception InvalidCollectionEnumOperation()
        {
            return TraceException(new InvalidOperationException(Resources.CollectionModifiedDuringEnumeration));
        }

        /// <summary>
        /// This overload of CommandExecutionException takes a resource message and a null inner
        /// exception, because the fault is found before anything is sent to the server.
        /// </summary>
        internal static Exception CommandParameterSizeInvalid(string commandText, string deviceInfo)
        {
            return TraceException(new CommandExecutionException(commandText, deviceInfo, Resources.CommandExcecutionParamSizeException, null));
        }

        /// <summary>
        /// The command text is passed as null because the text itself is the invalid part.
        /// </summary>
        internal static Exception CommandInvalidCommandText(string deviceInfo)
        {
            return TraceException(new CommandExecutionException(null, deviceInfo, Resources.DataAccessInvalidCommandTextException, null));
        }

        internal static Exception CommandInvalidParameterCount(string commandText, string deviceInfo)
        {
            return TraceException(new CommandExecutionException(commandText, deviceInfo, Resources.DataAccessParameterCountException, null));
        }

        internal static Exception ConnectionOpenFailed()
        {
            return TraceException(new DataAccessException(Resources.DataConnectionOpenFailedMessage));
        }

        internal static Exception ConnectionOpenFailed(Exception innerException)
        {
            return TraceException(new DataAccessException(Resources.DataConnectionOpenFailedMessage, innerException));
        }

        internal static Exception ConnectionOpenUnknownServerType()
        {
            return TraceException(new DataAccessException(Resources.DataAccessUnknownServerTypeOnOpenConnection));
        }

        internal static Exception InvalidServerVersion()
        {
            return TraceException(new DataAccessException(Resources.DataAccessUnknownServerVersionConnection));
        }

        /// <summary>
        /// Used by the buffered recordset when a delete does not affect exactly one row.
        /// </summary>
        internal static Exception DataConcurrency()
        {
            return TraceException(new DataConcurrencyException());
        }

        internal static Exception MissingPrimaryKey()
        {
            return TraceException(new DataMissingPrimaryKeyException());
        }

        internal static Exception TransactionAborted()
        {
            return TraceException(new DataTransactionAbortedException());
        }

        internal static Exception TransactionPendingRollback()
        {
            return TraceException(new DataTransactionAbortedException(Resources.DataTransactionAbortedPendingRollbackException));
        }

        internal static Exception TransactionMultiConnection()
        {
            return TraceException(new DataTransactionMultiConnectionException());
        }

        internal static Exception TransactionPendingConcurrent()
        {
            return TraceException(new DataTransactionPendingConcurrentException());
        }

        internal static Exception ReadOnly()
        {
            return TraceException(new DataReadOnlyException());
        }

        internal static Exception RowsetAdapterMissingSelectCommand()
        {
            return TraceException(new InvalidOperationException(Resources.GenericRowsetAdapterMissingSelectCommand));
        }

        /// <summary>
        /// The index is formatted into the message, so a call with 7 names row 7 as out of range.
        /// The column variant below works the same way.
        /// </summary>
        internal static Exception RowsetRowIndexOutOfRange(int index)
        {
            return TraceException(new IndexOutOfRangeException(Resources.RowIndexOutOfRangeFormat(index)));
        }

        internal static Exception RowsetColumnIndexOutOfRange(int index)
        {
            return TraceException(new IndexOutOfRangeException(Resources.ColumnIndexOutOfRangeFormat(index)));
        }

        /// <summary>
        /// Uses KeyNotFoundException, matching how dictionary lookups fail on an unknown key.
        /// </summary>
        internal static Exception RowsetColumnNameNotFound(string name)
        {
            return TraceException(new KeyNotFoundException(Resources.ColumnNameNotFoundFormat(name)));
        }

        internal static Exception SchemaNotAvailable()
        {
            return TraceException(new DataAccessException(Resources.ReaderSchemaNotAvailable));
        }

        /// <summary>
        /// The recordset factories below all produce RecordsetException and differ only in their
        /// resource message.
        /// </summary>
        internal static Exception RecordsetUpdateNotPossible()
        {
            return TraceException(new RecordsetException(Resources.RecordSetUpdateNotPossible));
        }

        internal static Exception RecordSetNoActualSet()
        {
            return TraceException(new RecordsetException(Resources.RecordSetNoActualSet));
        }

        internal static Exception RecordSetDeleted()
        {
            return TraceException(new RecordsetException(Resources.RecordSetDeleted));
        }

        internal static Exception RecordSetNotUpdateable()
        {
            return TraceException(new RecordsetException(Resources.RecordSetNotUpdateable));
        }

        internal static Exception RecordSetForwardOnlyReadOnly()
        {
            return TraceException(new RecordsetException(Resources.RecordSetForwardOnlyReadOnly));
        }

        internal static Exception RecordSetIsClosed()
        {
            return TraceException(new RecordsetException(Resources.RecordSetIsClosed));
        }

        /// <summary>
        /// Raised when row-level concurrency is requested for a table that has no row-version
        /// column.
        /// </summary>
        internal static Exception RecordSetRowLevelConcurrencyNotAvailable()
        {
            return TraceException(new RecordsetException(Resources.RecordsetNotUpdateableConcurrency));
        }
    }
}
