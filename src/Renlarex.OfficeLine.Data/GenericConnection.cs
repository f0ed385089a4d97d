using System;
using System.Data.SqlClient;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Data
{
	#region Class 'GenericConnection'

    /// <summary>Abstract base class representing the connection to a database, acts as container for concrete connections for different connection settings.</summary>
    /// <remarks>It is the responsibility of device classes (implementing IGenericDevice) handling connections to create a class derived from 'GenericConnection'. A concrete connection handler class must implement at least the methods CreateCommand, BeginTransactionHandler, RollbackTransactionHandler, CommitTransactionHandler and GetParameterPlaceholder.</remarks>
    /// <example>The class 'AdoComConnection' is a concrete connection class derived from this class.</example>
    public abstract class GenericConnection : IGenericConnection, IDisposable
	{
	    #region Fields

		private readonly IGenericDevice _device;                                    // the device 
		private readonly DataConnectionSettings _connectionSettings;                // a clone of the connection settings of the device
		private readonly IQueryFilter _queryFilter;                                 // the query filter of the device
        private readonly ConnectionCommandCache _commandCache;                      // the command cache, containing the commands and recordsets as pointers for actions on the connection. The member must exist, even if no data access concept with before prepared commands is needed.
        private readonly IDataLookup _lookup;
        /// <summary>
        /// This stays null until EnlistTransactionCoordinator is called. While it is null, the
        /// transaction methods do nothing, PendingRollback is false and TransactionLevel is -1.
        /// </summary>
        private ITransactionCoordinator _transactionCoordinator;                      // the local transaction controler, which administrates the deferred commit of asynncronous transactions which have been ended while other asynchronous transactions are pending

	    #endregion Fields

        #region Abstract members

        /// <summary>Opens the connection with the given credential.</summary>
        /// <param name="namePasswordCredential">Credential Informations</param>
        public abstract void Open(NamePasswordCredential namePasswordCredential);

        /// <summary>Closes the connection.</summary>
        public abstract void Close();

        /// <summary>Gets if the connection is open.</summary>
        public abstract bool IsConnected { get; }

        /// <summary>Gets the error number of the last executed command in company specific terms.</summary>
        public abstract GenericConnectionError LastErrorNumber { get; }

        /// <summary>Creates a new command object of the given type tied to this connection.</summary>
        /// <param name="commandType">the command type (e.g. Sql-Text or Stored Proc)</param>
        /// <param name="commandText">the command text or the name of the stored procedure</param>
        /// <param name="useEnhancedTimeout">if set to <c>true</c> [use enhanced timeout].</param>
        /// <returns>a new command object.</returns>
        public abstract IGenericCommand CreateCommand(GenericCommandType commandType, string commandText, bool useEnhancedTimeout);

        /// <summary>Begins a transaction on the underlying connection.</summary>
        protected internal abstract void BeginTransactionHandler();

        /// <summary>Rolls back the pending transaction on the underlying connection.</summary>
        protected internal abstract void RollbackTransactionHandler();

        /// <summary>Commits the pending transaction on the underlying connection.</summary>
        protected internal abstract void CommitTransactionHandler();

        /// <summary>Returns the provider specific parameter placeholder for a field.</summary>
        /// <param name="fieldName">the field name</param>
        /// <returns>the placeholder</returns>
        public abstract string GetParameterPlaceholder(string fieldName);

        #endregion Abstract members

	    #region Constructors

	    /// <summary>Protected constructor to initialize member variables. Should be called only by a constructor of the derived class.</summary>
	    /// <param name="device">The device object for this connection, which will also furnish the connection settings.</param>
        protected internal GenericConnection(IGenericDevice device)     // The class is now known to the outer world, this is a change in the access privilege: public -> protected internal
	    {
            // The device must be checked first, because every following field is read from it.
            if (device == null)
			    throw DataExceptionManager.ArgumentNull("device");

            _device = device;
            // The connection keeps its own settings instance, obtained from Clone, so it does not
            // hold the device's settings object itself.
            _connectionSettings = device.ConnectionSettings.Clone();
            // The query filter reference is taken as is and may be null. The QueryFilter property
            // replaces null with the empty filter.
            _queryFilter = device.QueryFilters;
            // Both helpers receive this before the constructor of the derived connection class has
            // run.
            _lookup = new GenericDataLookup(this);
            _commandCache = new ConnectionCommandCache(this);
		}

	    #endregion Constructors

	    #region Methods

	    /// <summary>Open the connection safely. An possible exception on opening will be caught.</summary>
	    /// <param name="namePasswordCredential">Credential Informations </param> 
	    /// <returns>Return True if the connection is opened. False if not.</returns>
	    public bool TryOpen(NamePasswordCredential namePasswordCredential)
        {
	        // Every exception from Open is swallowed and discarded. The caller learns only that
	        // opening failed, not why.
	        try { Open(namePasswordCredential); return true; } catch (Exception) { return false; }
	    }
	    #endregion Methods

        #region Events
        /// <summary>The event is raised after a connection is opened, even before any login took place.</summary>
        /// <remarks>The derived connection object should fire the event.</remarks>
        public event EventHandler<GenericConnectionEventArgs> Opened;

        /// <summary>Fires the connection opened<see cref="GenericConnection.Opened">event</see>.</summary>
        /// <param name="connection"><see cref="IGenericConnection"/></param>
        internal virtual void OnOpened(IGenericConnection connection)
        {
            // The event is raised only when at least one handler is attached. The sender is always
            // this base connection, while the argument carries the connection that was passed in.
            if (Opened != null)
            {
                Opened(this, new GenericConnectionEventArgs(connection));
            }
        }

        /// <summary>The event is raised before a connection is closed.</summary>
        /// <remarks>The derived connection object should fire the event.</remarks>
        public event EventHandler<GenericConnectionEventArgs> Closing;

        /// <summary>Fires the connection <see cref="GenericConnection.Closing">event</see>.</summary>
        /// <param name="connection"><see cref="IGenericConnection"/></param>
        internal virtual void OnClosing(IGenericConnection connection)
        {
            // This follows the same rule as OnOpened: no handlers means no event and no argument
            // object is created.
            if (Closing != null)
            {
                Closing(this, new GenericConnectionEventArgs(connection));
            }
        }
        #endregion Events

        #region Changes 09 09 2007
        /// <summary>Gets the last major SQL command type.</summary>
        public GenericConnectionMajorSqlCommand LastMajorCommand { get; set; }

        /// <summary>
        /// This method returns the major SQL command type for a given SQL command string. 
        /// The returned type defines the type of the command string, for instance if the
        /// command string would be "SELECT * FROM ....", this method should return the
        /// type <c>Select</c>. Respectively "Insert * INTO ...." should return the <c>Insert</c>
        /// type.
        /// </summary>
        /// <param name="sql">is the SQL command string</param>
        /// <returns>the major command type</returns>
        public GenericConnectionMajorSqlCommand GetMajorCommandFromSqlString(string sql)
        {
            // Null, empty or unrecognised statements leave the result as Unknown.
            var result = GenericConnectionMajorSqlCommand.Unknown;
            if (!string.IsNullOrEmpty(sql))
            {
                // TrimStart with an empty character array removes leading white-space. For
                // example, "  update T set A=1" is classified as Update.
                sql = sql.TrimStart(new char[] { });
                // This is a plain, case-insensitive prefix test with no word boundary. Statements
                // that start with WITH, EXEC or a comment are classified as Unknown.
                if (sql.StartsWith("Select", StringComparison.InvariantCultureIgnoreCase))
                {
                    result = GenericConnectionMajorSqlCommand.Select;
                }
                else if (sql.StartsWith("Insert", StringComparison.InvariantCultureIgnoreCase))
                {
                    result = GenericConnectionMajorSqlCommand.Insert;
                }
                else if (sql.StartsWith("Update", StringComparison.InvariantCultureIgnoreCase))
                {
                    result = GenericConnectionMajorSqlCommand.Update;
                }
                else if (sql.StartsWith("Delete", StringComparison.InvariantCultureIgnoreCase))
                {
                    result = GenericConnectionMajorSqlCommand.Delete;
                }
            }
            return result;
        }
        /// <summary>
        /// Returns a more detailed, db specific message from a last executed error and known conditions for a better message to the user, if possible
        /// This method merges the error number made discrete by LastErrorNumber method with the actual major SQL command in LastMajorCommand into a speaking error text, if possible.
        /// </summary>
        /// <param name="ex">the last occured data layer exception</param>
        /// <returns>the speaking error text</returns>
        public string LastErrorText(Exception ex)
        {
            // The text depends on LastMajorCommand, which this class never sets itself. Callers
            // must assign it before the failing command for ConstraintViolation to get a specific
            // message.
            return LastErrorTextStatic(this.LastErrorNumber, this.LastMajorCommand, ex);
        }

        /// <summary>
        /// Returns a more detailed, db specific message from a last executed error and known conditions for a better message to the user, if possible
        /// This method merges the error number made discrete by LastErrorNumber method with the actual major SQL command in LastMajorCommand into a speaking error text, if possible.
        /// </summary>
        /// <param name="number">the db error number in company specific terms</param>
        /// <param name="majorCommand">major SQL command, e.g. None, Select, Insert, Update or Delete</param>
        /// <param name="ex">the last occured exception</param>
        /// <returns>the speaking error text</returns>
        public static string LastErrorTextStatic(GenericConnectionError number, GenericConnectionMajorSqlCommand majorCommand, Exception ex)
        {
            // Error numbers not listed in the switch leave the result null, while None returns an
            // empty string.
            string result = null;
            switch (number)
            {
                case GenericConnectionError.None:
                    result = "";
                    break;
                case GenericConnectionError.Unknown:
                    result = "Die Daten konnten nicht gespeichert werden, weil beim Datenzugriff ein interner Fehler aufgetreten ist. " + Properties.Resources.PleaseContactYourSupport;
                    break;
                case GenericConnectionError.PrimaryKeyViolation:
                    result = "Die Daten konnten nicht gespeichert werden, weil dieser Datensatz bereits vorhanden ist.";
                    break;
                case GenericConnectionError.SecondaryKeyViolation:
                    result = "Die Daten konnten nicht gespeichert werden, weil ein sekundärer Schlüssel dieses Datensatzes - der eindeutig sein muss - bereits vorhanden ist.";
                    break;
                case GenericConnectionError.ConstraintViolation:
                    // Only ConstraintViolation depends on the command type. For example, a failed
                    // Delete reports that references to the record exist.
                    switch (majorCommand)
                    {
                        case GenericConnectionMajorSqlCommand.Insert:
                            result = "Der Datensatz konnte nicht eingefügt werden wegen inkonsistentem Inhalt.";
                            break;
                        case GenericConnectionMajorSqlCommand.Update:
                            result = "Der Datensatz konnte nicht geändert werden, weil Verweise darauf ungültig würden.";
                            break;
                        case GenericConnectionMajorSqlCommand.Delete:
                            result = "Der Datensatz konnte nicht gelöscht werden, weil Verweise darauf angelegt sind.";
                            break;
                        case GenericConnectionMajorSqlCommand.Unknown:
                        default:
                            result = "Die Anweisung steht in Konflikt mit einer Einschränkung und konnte deshalb nicht ausgeführt werden.";
                            break;
                    }
                    break;
                case GenericConnectionError.DataWouldBeTruncated:
                    result = "Die Daten konnten nicht gespeichert werden, weil zu lange Feldwerte abgeschnitten würden.";
                    break;
                case GenericConnectionError.ConcurrencyError:
                    result = "Die Daten wurden zwischenzeitlich von einem anderen Benutzer geändert und können deshalb nicht mehr gespeichert werden.";
                    break;
                case GenericConnectionError.UserDefinedError:
                    if (ex != null)
                    {
                        // GetBaseException returns the innermost exception, so a SqlException
                        // wrapped by other exceptions is still found.
                        SqlException sqlException = ex.GetBaseException() as SqlException;
                        if (sqlException != null)
                        {
                            // Only the first error of the collection is used. Any further messages
                            // raised by the same statement are not shown.
                            result = sqlException.Errors[0].Message;
                        }
                    }
                    // If there is no SqlException, or its first message is empty, a fixed text is
                    // used instead.
                    if (string.IsNullOrEmpty(result))
                    {
                        result = "Die Datenbank meldet einen explizit ausgelösten Fehler (RAISERROR), es wurde jedoch kein Text für die Meldung angegeben.";
                    }
                    break;
            }
            return result;
        }

        /// <summary>
        /// This static method creates a DataActionResult from an the properties of an occured exception. 
        /// </summary>
        public static DataActionResult<DataContainer> DataActionResultFromDataException(Exception ex, IGenericConnection conn)
        {
            DataActionResult<DataContainer> result = null;
            {
                // The precondition is that ex is not null, since TryGetSqlException reads its
                // InnerException. The technical message prefers the inner SqlException and
                // otherwise uses ex.Message.
                SqlException sqlEx = TryGetSqlException(ex);
                string lastError = sqlEx == null ? ex.Message : sqlEx.Message;
                
                // The connection is asked for the error only while it is still connected and
                // reports a real error number. Otherwise the code falls through to the generic
                // server error below.
                if (conn != null && conn.IsConnected && conn.LastErrorNumber != GenericConnectionError.None)
                {
                    // Error numbers without a case here, such as ConstraintViolation and
                    // ConcurrencyError, leave the result null. They are therefore reported through
                    // the generic server error.
                    switch (conn.LastErrorNumber)
                    {
                        case GenericConnectionError.None:
                            break;
                        case GenericConnectionError.Unknown:
                            result = Core.Data.DataActionResult.ServerError<DataContainer>(conn.LastErrorText(ex), ex);
                            break;
                        case GenericConnectionError.PrimaryKeyViolation:
                            result = Core.Data.DataActionResult.PrimaryKeyViolation<DataContainer>(conn.LastErrorText(ex), lastError, "");
                            break;
                        case GenericConnectionError.SecondaryKeyViolation:
                            result = Core.Data.DataActionResult.PrimaryKeyViolation<DataContainer>(conn.LastErrorText(ex), lastError, "");
                            break;
                        case GenericConnectionError.DataWouldBeTruncated:
                            result = Core.Data.DataActionResult.FieldTruncated<DataContainer>(conn.LastErrorText(ex), lastError, "");
                            break;
                        case GenericConnectionError.UserDefinedError:
                            result = Core.Data.DataActionResult.ValidationFailed<DataContainer>(conn.LastErrorText(ex), "", "");
                            break;
                    }
                }
                // This guarantees a non-null result. The user text is then always the Unknown
                // message, which does not depend on the connection.
                if (result == null)
                {
                    result = Core.Data.DataActionResult.ServerError<DataContainer>(LastErrorTextStatic(GenericConnectionError.Unknown, GenericConnectionMajorSqlCommand.Unknown, ex), ex);
                }
            }
            return result;
        }

        /// <summary>
        /// Try to get a SQL exception if base exception is one.
        /// </summary>
        /// <param name="ex"></param>
        /// <returns></returns>
        public static SqlException TryGetSqlException(Exception ex)
        {
            SqlException sqlExp = null;

            // Only the chain below ex is examined and ex itself is not tested. An exception with
            // no inner exception always yields null.
            if (ex.InnerException != null && ex.InnerException.GetBaseException() is SqlException)
            {
                sqlExp = ex.InnerException.GetBaseException() as SqlException;
            }

            return sqlExp;
        }

        /// <summary>
        /// This method creates a new sql string command object to build before prepared commands. The command is tied to the connection on which 
        /// it was created. Reuse a created command only on the same connection.
        /// </summary>
        /// <remarks>In a derived connection class you could overwrite this method to create derived strongly typed command objects or attach an event source to
        /// log which commands are created per connection and took part of information on the usage if they.</remarks>
        /// <returns>a new (empty) command object.</returns>
        public IGenericCommand CreateSqlStringCommand()
        {
            // All the factory overloads delegate to CreateCommand. Omitted arguments default to a
            // null command text and the normal timeout.
            return CreateCommand(GenericCommandType.SqlString, null, false);
        }
        /// <summary>
        /// This method creates am new sql string command object to build before prepared commands. The command is tied to the connection on which 
        /// it was created. Reuse a created command only on the same connection.
        /// </summary>
        /// <remarks>In a derived connection class you could overwrite this method to create derived strongly typed command objects or attach an event source to
        /// log which commands are created per connection and took part of information on the usage if them.</remarks>
        /// <param name="commandText">the sql string content of the command (query statement)</param>
        /// <returns>a new command object.</returns>
        public IGenericCommand CreateSqlStringCommand(string commandText)
        {
            return CreateCommand(GenericCommandType.SqlString, commandText, false);
        }

        /// <summary>
        /// This method creates am new sql string command object to build before prepared commands. The command is tied to the connection on which 
        /// it was created. Reuse a created command only on the same connection.
        /// </summary>
        /// <remarks>In a derived connection class you could overwrite this method to create derived strongly typed command objects or attach an event source to
        /// log which commands are created per connection and took part of information on the usage if them.</remarks>
        /// <param name="commandText">the sql string content of the command (query statement)</param>
        /// <param name="useEnhancedTimeout">if set to <c>true</c> [use enhanced timeout].</param>
        /// <returns>a new command object.</returns>
        public IGenericCommand CreateSqlStringCommand(string commandText, bool useEnhancedTimeout)
        {
            return CreateCommand(GenericCommandType.SqlString, commandText, useEnhancedTimeout);
        }
        /// <summary>
        /// This method creates am new stored proc string command object to build before prepared commands. The command is tied to the connection on which 
        /// it was created. Reuse a created command only on the same connection.
        /// </summary>
        /// <remarks>In a derived connection class you could overwrite this method to create derived strongly typed command objects or attach an event source to
        /// log which commands are created per connection and took part of information on the usage if them.</remarks>
        /// <returns>a new command object.</returns>
        public IGenericCommand CreateStoredProcCommand()
        {
            return CreateCommand(GenericCommandType.StoredProc, null, false);
        }
        /// <summary>
        /// This method creates am new stored proc string command object to build before prepared commands. The command is tied to the connection on which 
        /// it was created. Reuse a created command only on the same connection.
        /// </summary>
        /// <remarks>In a derived connection class you could overwrite this method to create derived strongly typed command objects or attach an event source to
        /// log which commands are created per connection and took part of information on the usage if them.</remarks>
        /// <param name="name">the name of the stored procedure</param>
        /// <returns>a new command object.</returns>
        public IGenericCommand CreateStoredProcCommand(string name)
        {
            return CreateCommand(GenericCommandType.StoredProc, name, false);
        }
        /// <summary>
        /// This method creates am new stored proc string command object to build before prepared commands. The command is tied to the connection on which 
        /// it was created. Reuse a created command only on the same connection.
        /// </summary>
        /// <remarks>In a derived connection class you could overwrite this method to create derived strongly typed command objects or attach an event source to
        /// log which commands are created per connection and took part of information on the usage if them.</remarks>
        /// <param name="name">the name of the stored procedure</param>
        /// <param name="useEnhancedTimeout">if set to <c>true</c> [use enhanced timeout].</param>
        /// <returns>a new command object.</returns>
        public IGenericCommand CreateStoredProcCommand(string name, bool useEnhancedTimeout)
        {
            return CreateCommand(GenericCommandType.StoredProc, name, useEnhancedTimeout);
        }
        /// <summary>
        /// This property returns the instance of the command container, stading for caching before prepared commands.
        /// The command container should always be in scope for the data layer.
        /// </summary>
        public virtual ConnectionCommandCache CommandCache
        {
            get { return _commandCache; }
        }
        /// <summary>
        /// Each of these convenience methods creates a new command for the call and reuses no
        /// command.
        /// </summary>
        public IGenericReader ExecuteReader(string commandText)
        {
            return this.CreateSqlStringCommand(commandText).ExecuteReader();
        }
        public IGenericReader ExecuteReader(string commandText, bool useEnhancedTimeout) 
        {
            return this.CreateSqlStringCommand(commandText, useEnhancedTimeout).ExecuteReader();
        }
        public IGenericReader ExecuteReader(string commandText, GenericReaderBehaviour behaviour)
        {
            return this.CreateSqlStringCommand(commandText).ExecuteReader(behaviour);
        }
        public IGenericReader ExecuteReader(string commandText, GenericReaderBehaviour behaviour, bool useEnhancedTimeout)
        {
            return this.CreateSqlStringCommand(commandText, useEnhancedTimeout).ExecuteReader(behaviour);
        }
        public GenericCommandReaderResult TryExecuteReader(string commandText)
        {
            return this.CreateSqlStringCommand(commandText).TryExecuteReader();
        }
        public GenericCommandReaderResult TryExecuteReader(string commandText, bool useEnhancedTimeout)
        {
            return this.CreateSqlStringCommand(commandText, useEnhancedTimeout).TryExecuteReader();
        }
        public GenericCommandReaderResult TryExecuteReader(string commandText, GenericReaderBehaviour behaviour)
        {
            // These overloads accept a behaviour but call TryExecuteReader without arguments.
            return this.CreateSqlStringCommand(commandText).TryExecuteReader();
        }
        public GenericCommandReaderResult TryExecuteReader(string commandText, GenericReaderBehaviour behaviour, bool useEnhancedTimeout)
        {
            return this.CreateSqlStringCommand(commandText, useEnhancedTimeout).TryExecuteReader();
        }
        public int ExecuteNonQuery(string commandText)
        {
            // The default is the normal timeout with no Prepare call.
            return ExecuteNonQuery(commandText, false, false);
        }
        public int ExecuteNonQuery(string commandText, bool useEnhancedTimeout)
        {
            return ExecuteNonQuery(commandText, useEnhancedTimeout, false);
        }
        public int ExecuteNonQuery(string commandText, bool useEnhancedTimeout, bool prepare)
        {
            IGenericCommand cmd = this.CreateSqlStringCommand(commandText, useEnhancedTimeout);
            // When requested, Prepare runs on the new command before it is executed. The command
            // is not kept afterwards, so preparing helps only this single execution.
            if (prepare)
            {
                cmd.Prepare();
            }
            return cmd.ExecuteNonQuery();
        }
        public GenericCommandExecuteResult TryExecuteNonQuery(string commandText)
        {
            return TryExecuteNonQuery(commandText, false, false);
        }
        public GenericCommandExecuteResult TryExecuteNonQuery(string commandText, bool useEnhancedTimeout)
        {
            return TryExecuteNonQuery(commandText, useEnhancedTimeout, false);
        }
        public GenericCommandExecuteResult TryExecuteNonQuery(string commandText, bool useEnhancedTimeout, bool prepare)
        {
            IGenericCommand cmd = this.CreateSqlStringCommand(commandText, useEnhancedTimeout);
            // This mirrors ExecuteNonQuery, but the result is returned as a value object from
            // TryExecuteNonQuery.
            if (prepare)
            {
                cmd.Prepare();
            }
            return cmd.TryExecuteNonQuery();
        }
        /// <summary>
        /// This method returns a read only forward only dbase recordset object for the given query.
        /// </summary>
        /// <param name="query">the query</param>
        /// <returns>the recordset object</returns>
        public IGenericRecordset OpenRecordset(string query)
        {
            // The defaults are a read-only, forward-only cursor and the normal timeout. The same
            // defaults apply to every shorter overload below.
            return OpenRecordset(query, true, false);
        }
        /// <summary>
        /// This method returns a read only forward only dbase recordset object for the given query.
        /// </summary>
        /// <param name="query">the query</param>
        /// <param name="queryType">the query type (e.g. Sql-Text or Stored Proc)</param>
        /// <returns>the recordset object</returns>
        public IGenericRecordset OpenRecordset(string query, GenericCommandType queryType)
        {
            return OpenRecordset(query, queryType, true, false);
        }
        /// <summary>
        /// This method returns a read only forward only dbase recordset object for the given query.
        /// </summary>
        /// <param name="query">the query</param>
        /// <param name="isReadOnlyForwardOnly">readonly forward only cursor</param>
        /// <returns>the recordset object</returns>
        public IGenericRecordset OpenRecordset(string query, bool isReadOnlyForwardOnly)
        {
            return OpenRecordset(query, isReadOnlyForwardOnly, false);
        }
        /// <summary>
        /// This method returns a read only forward only dbase recordset object for the given query.
        /// </summary>
        /// <param name="query">the query</param>
        /// <param name="queryType">the query type (e.g. Sql-Text or Stored Proc)</param>
        /// <param name="isReadOnlyForwardOnly">readonly forward only cursor</param>
        /// <returns>the recordset object</returns>
        public IGenericRecordset OpenRecordset(string query, GenericCommandType queryType, bool isReadOnlyForwardOnly)
        {
            return OpenRecordset(query, queryType, isReadOnlyForwardOnly, false);
        }
        /// <summary>
        /// This method returns a read only forward only dbase recordset object for the given query.
        /// </summary>
        /// <param name="query">the query</param>
        /// <param name="isReadOnlyForwardOnly">readonly forward only cursor</param>
        /// <param name="useEnhancedTimeout">a flag if the query can be handled as a large query with an enhanced command execution timeout</param>
        /// <returns>the recordset object</returns>
        public IGenericRecordset OpenRecordset(string query, bool isReadOnlyForwardOnly, bool useEnhancedTimeout)
        {
            // The recordset is built from the device rather than from this connection instance.
            IGenericRecordset recordset = new GenericRecordset(this.Device);
            recordset.Open(query, isReadOnlyForwardOnly, useEnhancedTimeout);
            return recordset;
        }
        /// <summary>
        /// This method returns a read only forward only dbase recordset object for the given query.
        /// </summary>
        /// <param name="query">the query</param>
        /// <param name="queryType">the query type (e.g. Sql-Text or Stored Proc)</param>
        /// <param name="isReadOnlyForwardOnly">readonly forward only cursor</param>
        /// <param name="useEnhancedTimeout">a flag if the query can be handled as a large query with an enhanced command execution timeout</param>
        /// <returns>the recordset object</returns>
        public IGenericRecordset OpenRecordset(string query, GenericCommandType queryType, bool isReadOnlyForwardOnly, bool useEnhancedTimeout)
        {
            IGenericRecordset recordset = new GenericRecordset(this.Device);
            recordset.Open(query, queryType, isReadOnlyForwardOnly, useEnhancedTimeout);
            return recordset;
        }
        /// <summary>
        /// Obsolete, do not use! Concurrency handling is now a device wide default property
        /// </summary>
        [Obsolete("Concurrency handling is now a device wide default property")]
        public IGenericRecordset OpenRecordset(string query, bool isReadOnlyForwardOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling)
        {
            // This overload passes the concurrency handling on explicitly to the recordset's Open.
            IGenericRecordset recordset = new GenericRecordset(this.Device);
            recordset.Open(query, isReadOnlyForwardOnly, useEnhancedTimeout, concurrencyHandling);
            return recordset;
        }
        /// <summary>
        /// Obsolete, do not use! Concurrency handling is now a device wide default property
        /// </summary>
        [Obsolete("Concurrency handling is now a device wide default property")]
        public IGenericRecordset OpenRecordset(string query, GenericCommandType queryType, bool isReadOnlyForwardOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling)
        {
            IGenericRecordset recordset = new GenericRecordset(this.Device);
            recordset.Open(query, queryType, isReadOnlyForwardOnly, useEnhancedTimeout, concurrencyHandling);
            return recordset;
        }
        /// <summary>
        /// This method returns a read only forward only dbase recordset object for the given command object.
        /// </summary>
        /// <param name="command">the command object</param>
        /// <returns>the recordset object</returns>
        public IGenericRecordset OpenRecordset(IGenericCommand command)
        {
            // This uses the same defaults as the query overloads: read-only, forward-only and the
            // normal timeout.
            return OpenRecordset(command, true, false);
        }
        /// <summary>
        /// This method returns a read only forward only dbase recordset object for the given command object.
        /// </summary>
        /// <param name="command">the command object</param>
        /// <param name="isReadOnlyForwardOnly">readonly forward only cursor</param>
        /// <returns>the recordset object</returns>
        public IGenericRecordset OpenRecordset(IGenericCommand command, bool isReadOnlyForwardOnly)
        {
            return OpenRecordset(command, isReadOnlyForwardOnly, false);
        }
        /// <summary>
        /// This method returns a dbase recordset object for the given command object.
        /// </summary>
        /// <param name="command">the command object</param>
        /// <param name="isReadOnlyForwardOnly">readonly forward only cursor</param>
        /// <param name="useEnhancedTimeout">a flag if the query can be handled as a large query with an enhanced command execution timeout</param>
        /// <returns>the recordset object</returns>
        public IGenericRecordset OpenRecordset(IGenericCommand command, bool isReadOnlyForwardOnly, bool useEnhancedTimeout)
        {
            IGenericRecordset recordset = new GenericRecordset(Device);
            recordset.Open(command, isReadOnlyForwardOnly, useEnhancedTimeout);
            return recordset;
        }
        /// <summary>
        /// Obsolete, do not use! Concurrency handling is now a device wide default property
        /// </summary>
        [Obsolete("Concurrency handling is now a device wide default property")]
        public IGenericRecordset OpenRecordset(IGenericCommand command, bool isReadOnlyForwardOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling)
        {
            // This overload creates the recordset on the device in the same way as the overload
            // without concurrency handling.
            IGenericRecordset recordset = new GenericRecordset(Device);
            recordset.Open(command, isReadOnlyForwardOnly, useEnhancedTimeout);
            return recordset;
        }
        /// <summary>
        /// All three transaction methods pass this connection to the coordinator. Without a
        /// coordinator they return silently and no transaction is started.
        /// </summary>
        public void BeginTransaction() {if (this._transactionCoordinator != null) this._transactionCoordinator.BeginTransaction(this); }
        public void CommitTransaction() { if (this._transactionCoordinator != null) this._transactionCoordinator.CommitTransaction(this); }
        public void RollbackTransaction() {if (this._transactionCoordinator != null) this._transactionCoordinator.RollbackTransaction(this);}

        /// <summary>
        /// This is false whenever no coordinator is enlisted.
        /// </summary>
        public bool PendingRollback
        {
            get { return this._transactionCoordinator != null && this._transactionCoordinator.PendingRollback(this); }
        }

        /// <summary>
        /// The value -1 means no coordinator is enlisted. Any other value is the coordinator's
        /// level, which may be shared with other connections of the same device.
        /// </summary>
        public int TransactionLevel
        {
            get { return this._transactionCoordinator == null ? -1 : this._transactionCoordinator.TransactionLevel; }
        }

        /// <summary>
        /// Enlists the device wide transaction coordinator.
        /// The transaction coordinator must be furnished by derived classes which support with their methods to begin a transaction, commit or rollback a pending transaction.
        /// When a transaction coordinator is defined, the local transaction methods will use it to wrap the methods of the coordinator (BeginTransaction(), CommitTransaction(), RollbackTransaction()).
        /// Otherwise the transaction methods of the connection object do nothing.
        /// </summary>
        /// <remarks>This method must only be called by the device or device connector classes after the connection was created!</remarks>
        /// <param name="transactionCoordinator">The transaction coordinator for this connection.</param>
        protected internal void EnlistTransactionCoordinator(ITransactionCoordinator transactionCoordinator)
        {
            // Assigning again replaces the previous coordinator. A transaction still pending on
            // the old coordinator is not carried over.
            this._transactionCoordinator = transactionCoordinator;
        }

        protected internal ITransactionCoordinator TransactionCoordinatorInstance
        {
            get { return this._transactionCoordinator; }
        }

        public void EnsureTransactionScope()
        {
            // Without a coordinator there is no transaction scope to check, so the method returns
            // without throwing.
            if (this._transactionCoordinator == null) return;
            // This throws when the coordinator reports another transaction running concurrently
            // for this connection.
            if (this.TransactionCoordinatorInstance.HasPendingConcurrentTransaction(this))
            {
                throw DataExceptionManager.TransactionPendingConcurrent();
            }
        }
        #endregion
        #region Properties

        /// <summary>Accessor to the device furnishing this connection.</summary>
        public IGenericDevice Device
        {
            get { return this._device; }
        }

        /// <summary>Accessor to the connection related clone of connection settings, supplied by the device.</summary>
        public DataConnectionSettings ConnectionSettings
        {
            get { return _connectionSettings; }
        }

        /// <summary>Accessor to the corresponding connection lookup object.</summary>
        public IDataLookup Lookup
        {
            get
            {
                return _lookup;
            }
        }

        /// <summary>Gets the query filter of the device, or the empty query filter if none is defined.</summary>
        protected internal IQueryFilter QueryFilter
        {
            get
            {
                // Callers never receive null. When the device supplied no filter, the shared empty
                // filter is returned.
                return this._queryFilter == null ? QueryFilterCollection.QueryFilterNone : this._queryFilter;
            }
        }
        #endregion Properties

        #region IDisposable implementation

        public void Dispose()
        {
            // Finalization is suppressed after explicit disposal, so Dispose(false) never runs for
            // an object that was already disposed.
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// The base class holds nothing to release. Overrides must handle both the explicit call
        /// and the finalizer call with disposing set to false.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
        }

        /// <summary>
        /// The finalizer only forwards to Dispose(false), so it reaches the overrides of derived
        /// classes.
        /// </summary>
        ~GenericConnection()
        {
            this.Dispose(false);
        }

        #endregion IDisposabe implementation
	}
	#endregion Class 'GenericConnection'
}
