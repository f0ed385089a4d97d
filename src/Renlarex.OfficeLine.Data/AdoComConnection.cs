/*
 * Wraps an ADODB COM connection behind the generic connection API. Outside transactions it can
 * route work to a second connection that is opened only when first needed. Open or SetConnection
 * set up the primary connection and keep a copy of the credentials. On every access,
 * RealConnection decides whether the primary or the second connection serves the next call, and it
 * opens or drops the second one only while no transaction is open. Transaction handlers,
 * OpenRecordset and CommandCache all go through RealConnection, so their work lands on one
 * connection and its matching command cache. Close and Dispose release both COM objects.
 */
namespace Renlarex.OfficeLine.Data {
    using System;
    using System.Data;
    using System.Data.Common;
    using System.Runtime.InteropServices;

    using ADODB;

    using Connection = ADODB.Connection;
    using ConnectionState = System.Data.ConnectionState;
    using Microsoft.Practices.TransientFaultHandling;
    using Renlarex.Core.Tools;

    /// <summary>
    /// Represents a connection to a data source based on ADODB.Connection
    /// </summary>
    public sealed class AdoComConnection : GenericConnection {
        #region Fields
        /// <summary>
        /// Primary connection. IsConnected reports only on this one.
        /// </summary>
        private Connection _connection;
        /// <summary>
        /// Private copy of the credentials, reused when the second connection is opened later.
        /// </summary>
        private NamePasswordCredential _namePasswordCredential;
        /// <summary>
        /// Assigned only by SetConnection, so a connection opened through Open never activates the
        /// second connection.
        /// </summary>
        private bool _isAccessConnection;
        private bool _disposed;
        /// <summary>
        /// Second connection. RealConnection opens it on demand, and Close or switching back
        /// releases it.
        /// </summary>
        private Connection _connection2;
        /// <summary>
        /// True while RealConnection routes calls to the second connection. It also selects whose
        /// Errors collection LastErrorNumber reads.
        /// </summary>
        private bool _is2ndConnectionActive;
        /// <summary>
        /// Requested state, set through Use2ndConnection. RealConnection applies it only when no
        /// transaction is open.
        /// </summary>
        private bool _shouldUse2ndConnection;

        private ConnectionCommandCache _commandCache;
        /// <summary>
        /// Cache for the second connection. CommandCache creates it on first use, and it is cleared
        /// whenever that connection is dropped.
        /// </summary>
        private ConnectionCommandCache _commandCache2;
        #endregion



        #region Constructors

        internal AdoComConnection(IGenericDevice device)
            : base(device) {
            // Only the primary cache exists up front; the second one is created lazily.
            _commandCache = new ConnectionCommandCache(this);
        }
        #endregion

        #region GenericConnection Members
        public override void Open(NamePasswordCredential namePasswordCredential) {
            // Reopening replaces the current connection, so the old COM objects are released
            // first.
            if(IsConnected) {
                Close();
            }
            var connectionString = Device.ConnectionStringProvider.GetConnectionString(ConnectionStringTarget.AdoCom, namePasswordCredential);

            _connection = new ConnectionClass();

            try {
                // Credentials travel in the connection string, hence the empty user and password
                // arguments.
                _connection.Open(connectionString, string.Empty, string.Empty, 0);
            } catch (Exception ex) {
                // Any provider error is wrapped as a connection-open failure.
                throw DataExceptionManager.ConnectionOpenFailed(ex);
            }
            InitializeConnection(_connection);

            // The open connection must also pass the provider's validation, with this wrapper
            // already pointing at it. If it fails, Open throws and the credentials are not stored.
            if(!Device.DataMethodsProvider.ValidateConnection(this)) {
                throw DataExceptionManager.ConnectionOpenFailed();
            }
            // Stored only after validation succeeds, for a later second connection to use.
            _namePasswordCredential = CloneNamePasswordCredential(namePasswordCredential);
        }

        public override void Close() {
            // Both connections are released. Only the second cache is cleared; the primary cache
            // keeps its entries.
            CloseConnection(ref _connection);
            CloseConnection(ref _connection2);
            _commandCache2?.Clear();
            _is2ndConnectionActive = false;
        }

        protected override void Dispose(bool disposing) {
            // The _disposed flag makes repeated Dispose calls close only once. The finally block
            // disposes the base class even if Close throws.
            try {
                if(!_disposed) {
                    Close();
                    _disposed = true;
                }
            } finally {
                base.Dispose(disposing);
            }
        }

        public override bool IsConnected {
            get {
                if(_connection == null) {
                    return false;
                }

                return IsConnectionOpen(_connection);
            }
        }

        internal Connection RealConnection {
            get {
                if(!_shouldUse2ndConnection) {
                    // Switching back happens only at transaction level 0, so a transaction begun
                    // on the second connection is committed or rolled back on that same
                    // connection.
                    if(_is2ndConnectionActive && Device.CurrentTransactionLevel == 0) {
                        CloseConnection(ref _connection2);
                        _commandCache2?.Clear();
                        _is2ndConnectionActive = false;
                    }
                } else {
                    // All four conditions are needed. With the flag set, an Access connection, no
                    // open transaction and a non-Jet server, the next access returns the second
                    // connection. Inside a transaction the primary stays in use until level 0.
                    if(!_is2ndConnectionActive && _isAccessConnection && Device.CurrentTransactionLevel == 0 && Device.SourceConfiguration.ServerType != Configuration.DataServerType.Jet) {
                        _is2ndConnectionActive = true;
                    }
                }

                if(_is2ndConnectionActive) {
                    // Opened lazily with the stored credentials and given the default timeout. It
                    // then stays open until switched off or closed.
                    if(_connection2 == null) {
                        var connectionString2 = Device.ConnectionStringProvider.GetConnectionString(ConnectionStringTarget.AdoCom2ndConnection, _namePasswordCredential);

                        _connection2 = new ConnectionClass();
                        _connection2.Open(connectionString2, string.Empty, string.Empty, 0);
                        InitializeConnection(_connection2);
                    }
                    return _connection2;
                }
                return _connection;
            }
        }

        public override ConnectionCommandCache CommandCache {
            get {
                // Reading RealConnection here can itself switch or open connections, so the
                // returned cache matches the connection the next command will use.
                if(RealConnection.Equals(_connection2)) {
                    if(_commandCache2 == null) {
                        _commandCache2 = new ConnectionCommandCache(this);
                    }
                    return _commandCache2;
                } else {
                    return _commandCache;
                }
            }
        }
        #endregion

        #region Public methods
        /// <summary>
        /// Connects to the specified data source. Can be used for connection sharing with VBA.
        /// </summary>
        /// <param name="connection">Open connection object</param>
        /// <param name="isAccessConnection">Indicates whether to use Jet or OLE DB functions for 2ndConnection feature</param>
        /// <param name="namePasswordCredential">The name and password to be used by the connection, or null if no name and password required.</param>
        [CLSCompliant(false)]
        public void SetConnection(Connection connection, bool isAccessConnection, NamePasswordCredential namePasswordCredential) {
            // Releases whatever this wrapper held before it adopts the caller's connection.
            Close();

            // Close later closes the adopted object and releases it with FinalReleaseComObject,
            // which also makes the caller's reference to the same runtime callable wrapper
            // unusable. Unlike Open, no validation runs here.
            _connection = connection;
            _isAccessConnection = isAccessConnection;

            InitializeConnection(_connection);

            _namePasswordCredential = CloneNamePasswordCredential(namePasswordCredential);
        }
        #endregion

        #region AdoCon Connection Specific
        /// <summary>
        /// Gets or sets a value indicating whether a second connection should be used outside of transactions.
        /// </summary>
        /// <returns>
        /// True if a second connection should be used.
        /// </returns>
        public bool Use2ndConnection {
            get {
                return _shouldUse2ndConnection;
            }
            set {
                _shouldUse2ndConnection = value;
            }
        }
        #endregion

        #region AdoCom Connection Specific

        public override GenericConnectionError LastErrorNumber {
            get {
                // Errors come from the connection flagged as active; RealConnection is not
                // re-evaluated.
                ADODB.Errors errors;

                var error = GenericConnectionError.None;
                if(!_is2ndConnectionActive) {
                    errors = _connection.Errors;
                } else {
                    errors = _connection2.Errors;
                }

                // Only the first error is mapped. Codes 547, 2627, 2601 and 50000 each map to
                // their own category, 4815 and 8152 both map to DataWouldBeTruncated, and any
                // other code gives Unknown. An empty collection leaves None.
                if(errors.Count > 0) {
                    switch(errors[0].NativeError) {
                        case 547: error = GenericConnectionError.ConstraintViolation; break;
                        case 2627: error = GenericConnectionError.PrimaryKeyViolation; break;
                        case 2601: error = GenericConnectionError.SecondaryKeyViolation; break;
                        case 4815: error = GenericConnectionError.DataWouldBeTruncated; break;
                        case 8152: error = GenericConnectionError.DataWouldBeTruncated; break;
                        case 50000: error = GenericConnectionError.UserDefinedError; break;
                        default: error = GenericConnectionError.Unknown; break;
                    }
                }
                return error;
            }
        }
        #endregion

        #region Handlers
        /// <summary>
        /// Starts a transaction.
        /// </summary>
        protected internal override void BeginTransactionHandler() {
            // Going through RealConnection applies any pending switch before the transaction
            // starts. Commit and rollback then reach the same connection, because switching is
            // blocked while a transaction is open.
            RealConnection.BeginTrans();
        }

        /// <summary>
        /// Aborts a transaction.
        /// </summary>
        protected internal override void RollbackTransactionHandler() {
            RealConnection.RollbackTrans();
        }

        /// <summary>
        /// Commits a transaction.
        /// </summary>
        protected internal override void CommitTransactionHandler() {
            RealConnection.CommitTrans();
        }

        public override IGenericCommand CreateCommand(GenericCommandType commandType, string commandText, bool useEnhancedTimeout) {
            return new AdoComCommand(this, commandType, commandText, useEnhancedTimeout);
        }

        public override string GetParameterPlaceholder(string fieldName) {
            // Every parameter gets the same positional marker whatever its name, so parameters
            // must be appended in the order they appear in the command text.
            return "?";
        }
        #endregion




        /// <summary>
        /// Missing or closed connections are skipped. An open one gets the default command timeout,
        /// which OpenRecordset overrides for a moment.
        /// </summary>
        private void InitializeConnection(Connection connection) {
            if(connection == null) {
                return;
            }

            var isOpen = IsConnectionOpen(connection);
            if(!isOpen) {
                return;
            }

            connection.CommandTimeout = ConnectionSettings.DefaultTimeout;
        }

        private static bool IsConnectionOpen(Connection connection) {
            return connection.State == (int)ADODB.ObjectStateEnum.adStateOpen;
        }

        /// <summary>
        /// Taken by ref so the caller's field is set to null after release. The COM object is
        /// released even if it was already closed.
        /// </summary>
        private static void CloseConnection(ref Connection connection) {
            if(connection == null) {
                return;
            }

            var isOpen = IsConnectionOpen(connection);

            if(isOpen) {
                connection.Close();
            }
            Marshal.FinalReleaseComObject(connection);
            connection = null;
        }


        [CLSCompliant(false)]
        public ADODB.Recordset OpenRecordset(string commandText, ADODB.CursorTypeEnum cursorType, ADODB.LockTypeEnum lockType, bool enhancedTimeout, DataRecordsetOption options) {
            EnsureTransactionScope();

            var recordset = new ADODB.RecordsetClass();
            // The enhanced or normal timeout applies only while the recordset opens and is set
            // back to the default right after.
            RealConnection.CommandTimeout = ConnectionSettings.GetTimeout(enhancedTimeout);
            // The UseServer option selects a server-side cursor; without it the cursor is
            // client-side.
            if((options & DataRecordsetOption.UseServer) == DataRecordsetOption.UseServer) {
                recordset.CursorLocation = CursorLocationEnum.adUseServer;
            } else {
                recordset.CursorLocation = CursorLocationEnum.adUseClient;
            }
            // The command text passes through the query filter and is opened as plain text on the
            // connection RealConnection picks. The caller owns the returned recordset.
            recordset.Open(QueryFilter.ApplyFilter(commandText), RealConnection, cursorType, lockType, (int)ADODB.CommandTypeEnum.adCmdText);
            RealConnection.CommandTimeout = ConnectionSettings.DefaultTimeout;
            return recordset;
        }

        private static NamePasswordCredential CloneNamePasswordCredential(NamePasswordCredential namePasswordCredential) {
            // Copying keeps later changes to the caller's object from affecting reconnects. Null
            // stays null.
            return (namePasswordCredential != null) ? new NamePasswordCredential(namePasswordCredential.Name, namePasswordCredential.Password) : null;
        }
    }
}
