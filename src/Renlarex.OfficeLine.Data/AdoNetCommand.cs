/*
 * Runs SQL text or stored procedures on an ADO.NET connection through the generic command API. A
 * command is bound to the connection's underlying DbConnection when it is created. Every execution
 * checks the text, applies the query filter and timeout once, assigns parameter values with
 * normalization, and attaches the current transaction. Execution runs under retry policies chosen
 * by server version: the command policy repeats a whole attempt, and the connection policy reopens
 * a closed connection, which the command closes again because it opened it. Failures are recorded
 * on the connection and wrapped, and readers come back either buffered or still connected,
 * depending on the requested behaviour and the server.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Globalization;
using System.Text.RegularExpressions;
using Microsoft.Practices.TransientFaultHandling;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data {
    /// <summary>
    /// Represents a command that executes against a CLR data source.
    /// </summary>
    public sealed class AdoNetCommand : GenericCommand {
        /// <summary>
        /// Provider command created from the connection's RealConnection at construction time and
        /// reused for every execution.
        /// </summary>
        private readonly DbCommand _command;
        private readonly AdoNetConnection _adoNetConnection;
        /// <summary>
        /// Set after the first execution so command text and timeout are applied only once per
        /// instance.
        /// </summary>
        private bool _isInitialized;

        internal AdoNetCommand(AdoNetConnection connection, GenericCommandType commandType, string commandText, bool useEnhancedTimeout)
            : base(commandType, commandText, useEnhancedTimeout) {
            _adoNetConnection = connection;
            _command = _adoNetConnection.RealConnection.CreateCommand();
            // Only GenericCommandType.Stp becomes a stored procedure; every other type runs as
            // text.
            _command.CommandType = commandType == GenericCommandType.Stp ? System.Data.CommandType.StoredProcedure : System.Data.CommandType.Text;
        }

        public override IGenericCommand Clone() {
            var command = new AdoNetCommand(_adoNetConnection, CommandType, CommandText, UseEnhancedTimeout);

            // Parameters are re-added by SourceColumn, the name originally passed in, since
            // ParameterName already holds the placeholder form. Input parameters keep their
            // current value; any other direction is recreated as an output parameter without its
            // value.
            foreach(DbParameter param in _command.Parameters) {
                if(param.Direction == ParameterDirection.Input) {
                    command.AppendInParameter(param.SourceColumn, param.DbType, param.Size, param.Value);
                } else
                    command.AppendOutParameter(param.SourceColumn, param.DbType, param.Size);
            }
            return command;
        }

        /// <summary>
        /// Debug rendering only: each parameter name in CommandText is replaced by its value,
        /// formatted with the device's QueryParameterFormatter. The executed command is left
        /// unchanged.
        /// </summary>
        public override string DynamicSql {
            get {
                string commandText = CommandText;

                if(_command.Parameters.Count > 0) {
                    foreach(DbParameter parameter in _command.Parameters) {
                        commandText = ReplaceParameterForDebug(commandText, parameter);
                    }
                }
                return commandText;
            }
        }

        private string ReplaceParameterForDebug(string commandText, IDataParameter parameter) {
            // The lookbehind skips a name directly preceded by '@'. The lookahead requires
            // whitespace, end of line, a comma, a semicolon or a closing parenthesis after the
            // name, so replacing @p1 leaves @p10 untouched.
            var paramReg = new Regex("(?<![@])" + parameter.ParameterName + "(?=\\s|$|[,]|[;]|[)])", RegexOptions.Multiline | RegexOptions.IgnoreCase);
            var paramValue = string.Format(_adoNetConnection.Device.QueryParameterFormatter, "{0}", parameter.Value);
            commandText = paramReg.Replace(commandText, paramValue);

            return commandText;
        }

        public override int ExecuteNonQuery(params object[] parameterValues) {
            try {
                InitializeCommand(parameterValues);

                return ExecuteNonQueryWithRetry(RetryPolicySettingsFactory.GetRetryPolicy(_adoNetConnection.Device.SourceConfiguration.ServerVersion));
            } catch(DataAccessException ) {
#pragma warning disable CS0618
                // Already a data-access exception, so it is rethrown unwrapped once the error
                // state is reset.
                _adoNetConnection.LastInternalErrorNumber = -1;
                _adoNetConnection.LastMajorCommand = GenericConnectionMajorSqlCommand.Unknown;
#pragma warning restore CS0618
                throw;
            } catch(SqlException ex) {
#pragma warning disable CS0618
                // SQL errors keep their native number, plus the statement kind derived from the
                // command text, on the connection for later inspection.
                _adoNetConnection.LastInternalErrorNumber = ex.Number;
                _adoNetConnection.LastMajorCommand = _adoNetConnection.GetMajorCommandFromSqlString(CommandText);
#pragma warning restore CS0618

                throw DataExceptionManager.CommandAdonetException(ExceptionSanitizer.SanitizeCommandText(CommandText), _adoNetConnection.Device.TraceInfo, ex);
            } catch(Exception ex) {
#pragma warning disable CS0618
                // Any other failure records -1 and an unknown statement kind, and is wrapped the
                // same way as an SQL error.
                _adoNetConnection.LastInternalErrorNumber = -1;
                _adoNetConnection.LastMajorCommand = GenericConnectionMajorSqlCommand.Unknown;
#pragma warning restore CS0618

                throw DataExceptionManager.CommandAdonetException(ExceptionSanitizer.SanitizeCommandText(CommandText), _adoNetConnection.Device.TraceInfo, ex);
            }
        }

        public override IGenericReader ExecuteReader(GenericReaderBehaviour behaviour, params object[] parameterValues) {
            IGenericReader genericReader;
            try {
                InitializeCommand(parameterValues);

                // EnforceConnectedReader always yields a reader over the live DbDataReader,
                // whatever the server type.
                if((behaviour & GenericReaderBehaviour.EnforceConnectedReader) == GenericReaderBehaviour.EnforceConnectedReader) {
                    genericReader = new AdoNetReader();
                    ((AdoNetReader)genericReader).Open(CreateReader(behaviour));
                } else {
                    // A buffered reader is the default. A connected reader is chosen only when
                    // PreferConnectedReader is set and the server type is Sql with a version other
                    // than MsSql70 or MsSql80; PreferConnectedReader on a Jet source still gets a
                    // buffered reader.
                    var isInMemoryReader = true;

                    if((behaviour & GenericReaderBehaviour.PreferConnectedReader) == GenericReaderBehaviour.PreferConnectedReader && _adoNetConnection.Device.SourceConfiguration.ServerType == DataServerType.Sql) {
                        switch(_adoNetConnection.Device.SourceConfiguration.ServerVersion) {
                            case DataServerVersion.MsSql70:
                            case DataServerVersion.MsSql80:
                                break;
                            default:
                                isInMemoryReader = false;
                                break;
                        }
                    }

                    if(isInMemoryReader) {
                        genericReader = new AdoNetDisconnectedReader();
                        // The provider reader is disposed right after the disconnected reader's
                        // Open, so everything the result needs must be read during that call.
                        using(var reader = CreateReader(behaviour)) {
                            ((AdoNetDisconnectedReader)genericReader).Open(reader, behaviour);
                        }
                    } else {
                        genericReader = new AdoNetReader();
                        ((AdoNetReader)genericReader).Open(CreateReader(behaviour));
                    }
                }
                return genericReader;
            } catch(DataAccessException ) {
#pragma warning disable CS0618
                // Reader failures record only the error number and leave LastMajorCommand as it
                // was.
                _adoNetConnection.LastInternalErrorNumber = -1;
#pragma warning restore CS0618
                throw;
            } catch(SqlException ex) {
#pragma warning disable CS0618
                _adoNetConnection.LastInternalErrorNumber = ex.Number;
#pragma warning restore CS0618

                throw DataExceptionManager.CommandAdonetException(CommandText, _adoNetConnection.Device.TraceInfo, ex);
            } catch(Exception ex) {
#pragma warning disable CS0618
                _adoNetConnection.LastInternalErrorNumber = -1;
#pragma warning restore CS0618

                throw DataExceptionManager.CommandAdonetException(CommandText, _adoNetConnection.Device.TraceInfo, ex);
            }
        }

        private DbDataReader CreateReader(GenericReaderBehaviour behaviour) {
            var commandBehavior = CommandBehavior.Default;

            // SchemaInfo adds KeyInfo so the provider returns key and column metadata along with
            // the rows.
            if((behaviour & GenericReaderBehaviour.SchemaInfo) == GenericReaderBehaviour.SchemaInfo) {
                commandBehavior |= CommandBehavior.KeyInfo;
            }

            return ExecuteReaderWithRetry(commandBehavior, RetryPolicySettingsFactory.GetRetryPolicy(_adoNetConnection.Device.SourceConfiguration.ServerVersion));
        }

        /// <summary>
        /// Creates a data reader that executes against a CLR data source.
        /// </summary>
        /// <param name="parameterValues">Array of parameter values.</param>
        /// <returns>New data reader that executes against a CLR data source.</returns>
        public IDataReader ExecuteDataReader(params object[] parameterValues) {
            // Returns the raw provider reader. Exceptions are not wrapped here, and no error state
            // is recorded on the connection.
            InitializeCommand(parameterValues);

            return ExecuteReaderWithRetry(RetryPolicySettingsFactory.GetRetryPolicy(_adoNetConnection.Device.SourceConfiguration.ServerVersion));
        }

        /// <summary>
        /// Prepares the command. All parameters must be explicitly set before calling this method.
        /// </summary>
        public override void Prepare() {
            // Text and transaction are set before Prepare, but the timeout is not. Since
            // _isInitialized stays false, the first execution sets text and timeout again.
            SetCommandText();
            SetTransactionContext();
            _command.Prepare();
        }

        /// <summary>
        /// Appends an input parameter.
        /// </summary>
        /// <param name="name">Name of the parameter.</param>
        /// <param name="dataType">Data type of the parameter.</param>
        /// <param name="value">Value of the parameter.</param>
        public override void AppendInParameter(string name, Type dataType, int size, object value) {
            // The device's query provider maps the CLR type to a DbType before the parameter is
            // built.
            AppendInParameter(name, _adoNetConnection.Device.QueryProvider.GetAdoNetDataType(dataType), size, value);
        }


        private void AppendInParameter(string name, DbType dataType, int size, object value) {
            var parameter = _command.CreateParameter();

            // The parameter name follows the connection's placeholder rule, while SourceColumn
            // keeps the plain name, which Clone relies on.
            parameter.ParameterName = _adoNetConnection.GetParameterPlaceholder(name);
            parameter.SourceColumn = name;
            parameter.Direction = ParameterDirection.Input;
            parameter.DbType = dataType;
            parameter.Size = size;

            parameter.Value = value;
            _command.Parameters.Add(parameter);
        }

        /// <summary>
        /// Appends an output parameter.
        /// </summary>
        /// <param name="name">Name of the parameter.</param>
        /// <param name="dataType">Data type of the parameter.</param>
        public override void AppendOutParameter(string name, Type dataType, int size) {
            AppendOutParameter(name, _adoNetConnection.Device.QueryProvider.GetAdoNetDataType(dataType), size);
        }

        private void AppendOutParameter(string name, DbType dataType, int size) {
            var parameter = _command.CreateParameter();

            parameter.ParameterName = _adoNetConnection.GetParameterPlaceholder(name);
            parameter.SourceColumn = name;
            parameter.Direction = ParameterDirection.Output;
            parameter.DbType = dataType;
            parameter.Size = size;

            // Output parameters start as DBNull until the command runs.
            parameter.Value = DBNull.Value;
            _command.Parameters.Add(parameter);
        }

        /// <summary>
        /// Removes all parameters.
        /// </summary>
        public override void ClearParameters() {
            if(_command != null) {
                _command.Parameters.Clear();
            }
        }

        /// <summary>
        /// Gets the value of a parameter.
        /// </summary>
        /// <param name="fieldName">Name of the parameter to get the value from.</param>
        /// <returns>Value of the parameter.</returns>
        public override object GetParameterValue(string fieldName) {
            // Looks the parameter up through the same placeholder translation used when it was
            // appended.
            return _command.Parameters[_adoNetConnection.GetParameterPlaceholder(fieldName)].Value;
        }

        #region Private methods

        private void InitializeCommand(params object[] parameterValues) {
            // Null or empty text fails before any parameter or transaction work.
            if(string.IsNullOrEmpty(CommandText)) {
                throw DataExceptionManager.CommandInvalidCommandText(_adoNetConnection.Device.TraceInfo);
            }

            _adoNetConnection.EnsureTransactionScope();

            if(!_isInitialized) {
                SetCommandText();
                _command.CommandTimeout = _adoNetConnection.ConnectionSettings.GetTimeout(UseEnhancedTimeout);
                _isInitialized = true;
            }

            // Values and transaction are applied on every call, since either may differ between
            // executions of the same command.
            AssignParameterValues(parameterValues);
            SetTransactionContext();
        }

        private void AssignParameterValues(object[] parameterValues) {
            if(_command.Parameters == null) {
                return;
            }

            // With no values supplied, the existing values pass through SetParameterValue again,
            // so the same normalization applies.
            if(parameterValues == null) {
                foreach(IDataParameter parameter in _command.Parameters) {
                    SetParameterValue(parameter, parameter.Value);
                }
            } else {
                // More values than parameters is an error, but fewer is allowed: with three
                // parameters and two values, the third keeps its previous value.
                if(_command.Parameters.Count < parameterValues.Length) {
                    throw DataExceptionManager.CommandInvalidParameterCount(CommandText, _adoNetConnection.Device.TraceInfo);
                }

                var index = 0;
                for(var count = parameterValues.Length; index < count; index++) {
                    SetParameterValue(_command.Parameters[index], parameterValues[index]);
                }
            }
        }

        private void SetTransactionContext() {
            var transaction = _adoNetConnection.RealTransaction;

            if(transaction != null) {
                if(transaction.Connection == null) {
                    //Transaction was rolled back by previous command so abort initialization
                    throw DataExceptionManager.TransactionAborted();
                }
                // Attached or cleared on every run so a reused command follows the connection's
                // current transaction.
                _command.Transaction = transaction;
            } else {
                _command.Transaction = null;
            }
        }

        private void SetParameterValue(IDataParameter parameter, object value) {
            if(parameter.DbType == DbType.AnsiString || parameter.DbType == DbType.StringFixedLength || parameter.DbType == DbType.String) {
                // Unless EmptyStringsAllowed is set, an empty string becomes null and is sent as
                // DBNull. With the flag set, it is sent as is.
                if(value != null && (Behaviour & GenericCommandBehaviour.EmptyStringsAllowed) == 0 && Convert.ToString(value, CultureInfo.InvariantCulture).Length == 0) {
                    value = null;
                }
            } else if(parameter.DbType == DbType.Int16) {
                // A true bool bound to an Int16 parameter is sent as -1; false passes through
                // unchanged.
                if(value != null && value is bool && (bool)value) {
                    value = -1;
                }
            }

            // Null always reaches the provider as DBNull.Value.
            parameter.Value = value ?? DBNull.Value;
        }

        private void SetCommandText() {
            // NoQueryFilterRequired bypasses the connection's query filter and sends the text
            // verbatim.
            if((Behaviour & GenericCommandBehaviour.NoQueryFilterRequired) == GenericCommandBehaviour.NoQueryFilterRequired) {
                _command.CommandText = CommandText;
            } else {
                _command.CommandText = _adoNetConnection.QueryFilter.ApplyFilter(CommandText);
            }
        }

        private DbDataReader ExecuteReaderWithRetry(RetryPolicySettings retryPolicySettings) {
            return ExecuteReaderWithRetry(retryPolicySettings.GetCommandRetryPolicy(), retryPolicySettings.GetConnectionRetryPolicy());
        }

        private DbDataReader ExecuteReaderWithRetry(RetryPolicy cmdRetryPolicy, RetryPolicy conRetryPolicy) {
            GuardConnectionIsNotNull();
            // A null command policy means a single attempt. Each attempt rechecks the connection
            // and, on failure, closes a connection it reopened itself. On success that connection
            // stays open, because the returned reader still reads from it.
            return(cmdRetryPolicy ?? RetryPolicy.NoRetry).ExecuteAction(() => {
                var shouldCloseConnection = EnsureValidConnection(conRetryPolicy);

                try {
                    return _command.ExecuteReader();
                } catch(Exception) {
                    if(shouldCloseConnection) {
                        if(_command.Connection != null && _command.Connection.State == ConnectionState.Open) {
                            _adoNetConnection.Close();
                        }
                    }

                    throw;
                }
            });
        }

        private DbDataReader ExecuteReaderWithRetry(CommandBehavior behavior, RetryPolicySettings retryPolicySettings) {
            return ExecuteReaderWithRetry(behavior, retryPolicySettings.GetCommandRetryPolicy(), retryPolicySettings.GetConnectionRetryPolicy());
        }
        
        private DbDataReader ExecuteReaderWithRetry(CommandBehavior behavior, RetryPolicy cmdRetryPolicy, RetryPolicy conRetryPolicy) {
            GuardConnectionIsNotNull();
            // Same flow as the overload above, with the requested CommandBehavior passed on to the
            // provider.
            return(cmdRetryPolicy ?? RetryPolicy.NoRetry).ExecuteAction(() => {
                var shouldCloseConnection = EnsureValidConnection(conRetryPolicy);

                try {
                    return _command.ExecuteReader(behavior);
                } catch(Exception) {
                    if(shouldCloseConnection) {
                        if(_command.Connection != null && _command.Connection.State == ConnectionState.Open) {
                            _adoNetConnection.Close();
                        }
                    }

                    throw;
                }
            });
        }

        private int ExecuteNonQueryWithRetry(RetryPolicySettings retryPolicySettings) {
            return ExecuteNonQueryWithRetry(retryPolicySettings.GetCommandRetryPolicy(), retryPolicySettings.GetConnectionRetryPolicy());
        }

        private int ExecuteNonQueryWithRetry(RetryPolicy cmdRetryPolicy, RetryPolicy conRetryPolicy) {
            GuardConnectionIsNotNull();

            // A reopened connection is closed in a finally block here, after success as well as
            // failure, since nothing reads from it afterwards.
            return(cmdRetryPolicy ?? RetryPolicy.NoRetry).ExecuteAction(() => {
                var shouldCloseConnection = EnsureValidConnection(conRetryPolicy);

                try {
                    return _command.ExecuteNonQuery();
                } finally {
                    if(shouldCloseConnection) {
                        if(_command.Connection != null && _command.Connection.State == ConnectionState.Open) {
                            _adoNetConnection.Close();
                        }
                    }
                }
            });
        }

        private bool EnsureValidConnection(RetryPolicy retryPolicy) {
            // Returns true only when it had to reopen the connection, telling the caller to close
            // it again. An already open connection is left to its owner.
            if(_command != null) {
                GuardConnectionIsNotNull();

                if(_command.Connection.State != ConnectionState.Open) {
                    Logger.LogVerbose(() => string.Format("Trying to reopen connection"));
                    // The connection retry policy governs the reopen, and the returned connection
                    // replaces the command's connection.
                    _command.Connection = _adoNetConnection.OpenWithRetry(retryPolicy);

                    return true;
                }
            }
            return false;
        }

        private void GuardConnectionIsNotNull() {
            // Checked before the retry policy runs, so a missing connection fails at once, without
            // retries.
            if(_command.Connection == null) {
                throw new InvalidOperationException(Resources.ConnectionHasNotBeenInitialized);
            }
        }
        #endregion
    }
}
