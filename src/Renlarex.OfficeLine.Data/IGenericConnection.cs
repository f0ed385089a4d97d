/*
 * One connection of a device. It opens with a name-password credential, raises Opened and Closing,
 * creates commands, and runs readers, non-queries and recordsets from SQL text or from commands.
 * Each execution has a plain form and a Try form that returns a result object. The overloads add
 * parameters in a fixed order: command type, read-only forward-only flag, enhanced-timeout flag
 * and concurrency mode. Transaction calls sit beside TransactionLevel and PendingRollback, which
 * are read-only.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;
    using Renlarex.Core.Tools;
    using Renlarex.OfficeLine.Data.Configuration;

    public interface IGenericConnection : IDisposable
    {
        /// <summary>
        /// Open returns nothing and TryOpen returns a bool, so only TryOpen reports failure as a
        /// value.
        /// </summary>
        void Open(NamePasswordCredential namePasswordCredential);
        bool TryOpen(NamePasswordCredential namePasswordCredential);
        void Close();

        bool IsConnected { get; }

        event EventHandler<GenericConnectionEventArgs> Opened;
        event EventHandler<GenericConnectionEventArgs> Closing;

        #region CreateCommand für SqlStrings + StoredProcedures
        /// <summary>
        /// This is the general factory. The CreateSqlStringCommand and CreateStoredProcCommand
        /// overloads are named by type and may leave out the text and the timeout flag.
        /// </summary>
        IGenericCommand CreateCommand(GenericCommandType commandType, string commandText, bool useEnhancedTimeout);

        IGenericCommand CreateSqlStringCommand();
        IGenericCommand CreateSqlStringCommand(string commandText);
        IGenericCommand CreateSqlStringCommand(string commandText, bool useEnhancedTimeout);

        IGenericCommand CreateStoredProcCommand();
        IGenericCommand CreateStoredProcCommand(string name);
        IGenericCommand CreateStoredProcCommand(string name, bool useEnhancedTimeout);
        #endregion

        /// <summary>
        /// The connection has a ConnectionCommandCache, separate from the device's
        /// DeviceCommandCache.
        /// </summary>
        ConnectionCommandCache CommandCache { get; }

        #region Reader

        IGenericReader ExecuteReader(string commandText);
        IGenericReader ExecuteReader(string commandText, bool useEnhancedTimeout);
        IGenericReader ExecuteReader(string commandText, GenericReaderBehaviour behaviour);
        IGenericReader ExecuteReader(string commandText, GenericReaderBehaviour behaviour, bool useEnhancedTimeout);

        GenericCommandReaderResult TryExecuteReader(string commandText);
        GenericCommandReaderResult TryExecuteReader(string commandText, bool useEnhancedTimeout);
        GenericCommandReaderResult TryExecuteReader(string commandText, GenericReaderBehaviour behaviour);
        GenericCommandReaderResult TryExecuteReader(string commandText, GenericReaderBehaviour behaviour, bool useEnhancedTimeout);
        #endregion

        #region NonQuery

        int ExecuteNonQuery(string commandText);
        int ExecuteNonQuery(string commandText, bool useEnhancedTimeout);
        /// <summary>
        /// prepare is offered only together with the enhanced-timeout flag, so a caller must pass
        /// both.
        /// </summary>
        int ExecuteNonQuery(string commandText, bool useEnhancedTimeout, bool prepare);

        GenericCommandExecuteResult TryExecuteNonQuery(string commandText);
        GenericCommandExecuteResult TryExecuteNonQuery(string commandText, bool useEnhancedTimeout);
        GenericCommandExecuteResult TryExecuteNonQuery(string commandText, bool useEnhancedTimeout, bool prepare);
        #endregion

        #region OpenRecordset

        IGenericRecordset OpenRecordset(string query);
        IGenericRecordset OpenRecordset(string query, GenericCommandType queryType);
        /// <summary>
        /// Each longer overload appends the read-only forward-only flag, the enhanced-timeout flag
        /// and the concurrency mode, in that order, with or without a queryType.
        /// </summary>
        IGenericRecordset OpenRecordset(string query, bool isReadOnlyForwardOnly);
        IGenericRecordset OpenRecordset(string query, GenericCommandType queryType, bool isReadOnlyForwardOnly);
        IGenericRecordset OpenRecordset(string query, bool isReadOnlyForwardOnly, bool useEnhancedTimeout);
        IGenericRecordset OpenRecordset(string query, GenericCommandType queryType, bool isReadOnlyForwardOnly, bool useEnhancedTimeout);
        IGenericRecordset OpenRecordset(string query, bool isReadOnlyForwardOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling);
        IGenericRecordset OpenRecordset(string query, GenericCommandType queryType, bool isReadOnlyForwardOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling);

        /// <summary>
        /// The command overloads take no queryType, because the command carries its own
        /// CommandType.
        /// </summary>
        IGenericRecordset OpenRecordset(IGenericCommand command);
        IGenericRecordset OpenRecordset(IGenericCommand command, bool isReadOnlyForwardOnly);
        IGenericRecordset OpenRecordset(IGenericCommand command, bool isReadOnlyForwardOnly, bool useEnhancedTimeout);
        IGenericRecordset OpenRecordset(IGenericCommand command, bool isReadOnlyForwardOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling);
        #endregion

        #region Transaction Handling

        void BeginTransaction();
        void CommitTransaction();
        void RollbackTransaction();
        #endregion Transaction Handling

        #region SP & C20 API - Like Transaction Handling

        bool PendingRollback { get; }
        int TransactionLevel { get; }
        void EnsureTransactionScope();
        #endregion SP-API

        /// <summary>
        /// Returns the placeholder text for the given field name, to be used when building
        /// parameterized SQL for this connection.
        /// </summary>
        String GetParameterPlaceholder(String fieldName);
        /// <summary>
        /// A DataConnectionSettings, whose GetTimeout turns the enhanced-timeout flag used
        /// throughout these overloads into a value.
        /// </summary>
        DataConnectionSettings ConnectionSettings { get; }

        // transient info
        IGenericDevice Device { get; }
        IDataLookup Lookup { get; }
        GenericConnectionError LastErrorNumber { get; }
        /// <summary>
        /// LastMajorCommand is settable as well as readable, and GetMajorCommandFromSqlString gives
        /// the same enum for a piece of SQL text.
        /// </summary>
        GenericConnectionMajorSqlCommand LastMajorCommand { get; set; }
        GenericConnectionMajorSqlCommand GetMajorCommandFromSqlString(string sql);

        // formated error text
        string LastErrorText(Exception ex);
    }
}
