using System;
using System.Globalization;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Schema;
using Renlarex.OfficeLine.Shared;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>The class is a kind of setup container, which must be derived and constructed for every different connection need and secondly gives connections on base of its settings.</summary>
    public class GenericDevice : IGenericDevice, IDisposable
    {
        #region Fields

        private readonly DataSourceSettings _dataSourceSettings;
        private readonly DataConnectionSettings _connectionSettings;
        private readonly IConnectionStringProvider _connectionStringProvider;
        private readonly IQueryProvider _queryProvider;
        private readonly IDataMethodsProvider _dataMethodsProvider;
        private readonly DataParameterFormatProvider _queryParameterFormatProvider;
        private readonly IProviderFactory _providerFactory;
        private readonly QueryFilterCollection _queryFilters;
        private readonly ExcludingTransactionCoordinator _transactionCoordinator;       // the global transaction controler, which administrates the deferred commit of asynncronous transactions which have been ended while other asynchronous transactions are pending
        private readonly DeviceCommandCache _commandCache;
        private readonly IDatabaseUserPossibilitiesProvider _databaseUserPossibilitiesProvider;
        /// <summary>
        /// This field is not readonly, because ResetSchemaInfo sets it to null and
        /// SchemaInfoProvider recreates it on the next access.
        /// </summary>
        private ISchemaInfoProvider _tableInfoProvider;                                                 // the schema info provider for the given provider type, generated and returned on demand

        /// <summary>
        /// This flag is decided only when both connections are open. It is set for Jet in the
        /// constructor and cleared in CreateConnections when no ADO COM connection is created.
        /// </summary>
        private bool _primaryConnectionIsCom;                                            // a flag defining which of the both connections should be considered the primary connection

        /// <summary>
        /// This is null until a TryOpen fails. The OpenFailureReason getter then supplies an empty
        /// item instead of null.
        /// </summary>
        private ApplicationStateInfoItem _openFailureReason;                            // in case the open failed the last thrown exception will be their, otherwise it is null

        #endregion Fields

        #region Constructors

        /// <summary>Constructor of a generic connection device, which encapsulates the creation of a connection and manages various connection settings as a single, self contained entity.</summary>
        /// <param name="dataSourceSettings">Connection settings as a part of basic communication with server settings.</param>
        /// <param name="defaultConnectionSettings">Further aspects of the communication with the server were described in these properties</param>
        public GenericDevice(DataSourceSettings dataSourceSettings, DataConnectionSettings defaultConnectionSettings)
            : this(dataSourceSettings, defaultConnectionSettings, DeviceBehavior.Client)
        { }

        /// <summary>
        /// The base device never assigns a value other than the empty string, so GUID stays empty
        /// unless a derived class overrides it.
        /// </summary>
        private string _guid = String.Empty;


        /// <summary>Constructor of a generic connection device, which encapsulates the creation of a connection and manages various connection settings as a single, self contained entity.</summary>
        /// <param name="dataSourceSettings">Connection settings as a part of basic communication with server settings.</param>
        /// <param name="defaultConnectionSettings">Further aspects of the communication with the server were described in these properties</param>
        /// <param name="options">Device behavioristic options</param>
        public GenericDevice(DataSourceSettings dataSourceSettings, DataConnectionSettings defaultConnectionSettings, DeviceBehavior options)
        {
            // Only the data source settings are required. The default connection settings may be
            // null and are stored as given.
            if (dataSourceSettings == null)
                throw DataExceptionManager.ArgumentNull("dataSourceSettings");

            // Options and the settings fields are assigned before the provider factory is called,
            // because the factory receives this while construction is still in progress.
            Options = options;
            _dataSourceSettings = dataSourceSettings;
            _connectionSettings = defaultConnectionSettings;

            _providerFactory = ProviderFactories.GetProviderFactory(this);

            // Every provider comes from the single factory chosen for this device, so all of them
            // match the same server type.
            _connectionStringProvider = _providerFactory.GetConnectionStringProvider();
            _dataMethodsProvider = _providerFactory.GetDataMethodsProvider();
            _queryParameterFormatProvider = _providerFactory.GetQueryParameterFormatProvider();
            _queryProvider = _providerFactory.GetQueryProvider();
            // This is created eagerly with the same construction that the SchemaInfoProvider
            // getter uses after a reset.
            _tableInfoProvider = new CachingTableInfoProvider(new TableInfoProvider(this));
            _queryFilters = new QueryFilterCollection();
            _queryFilters.Add(new QueryFilterOwnerPrefix());
            _queryFilters.Add(new QueryFilterMacro(_dataSourceSettings.ServerType));
            _databaseUserPossibilitiesProvider = _providerFactory.GetDatabaseUserPossibilitiesProvider();

            // Jet devices get an additional read-uncommitted query filter and prefer the ADO COM
            // connection. The preference takes effect only if OpenADOConnectionPrimary is set in
            // the options.
            if (_dataSourceSettings.ServerType == DataServerType.Jet)
            {
                _queryFilters.Add(new QueryFilterReadUncommitted());
                _primaryConnectionIsCom = true;
            }
            // The coordinator is always created, even when transactions are not allowed, so it is
            // never null after construction. SwitchTransactionsOff relies on this.
            _transactionCoordinator = new ExcludingTransactionCoordinator(_dataSourceSettings.TransactionsAllowed);

            // The device-wide command cache receives this while construction is still in progress.
            // It is the last field assigned.
            _commandCache = new DeviceCommandCache(this);
        }

        /// <summary>Creates ADO.NET-connection respecting device settings</summary>
        private AdoNetConnection CreateConnectionAdoNet(bool forExcludingTransaction)     // From version 2.x every connection check the transaction concept on its own
        {
            // The connection is created but not opened. Opening is left to the connector, to the
            // credential overload of Open, or to OpenAdditionalConnection.
            AdoNetConnection adoNetConn = new AdoNetConnection(this);

            // When transactions are not allowed, no coordinator is enlisted. The connection's
            // transaction methods then do nothing and its TransactionLevel is -1.
            if (_dataSourceSettings.TransactionsAllowed)                                    // transaction controller only if they are allowed
            {
                if (forExcludingTransaction)                                                // the method will usually called when obtaining the first (primary) connection of the device to use transactions on it, therefore here forExcludingTransaction is normaly 'true'
                {                                                                           // but sometimes the demand of a transaction surrounded connection may result in need for the corresponding subordinate connection also (2nd connection - see property 'this.Use2ndConnection)
                    adoNetConn.EnlistTransactionCoordinator(_transactionCoordinator);       // in this case use the device wide transaction coordinator, which concludes/defers the commit or rollbach of the transaction regarding other open connections
                }
                else
                {
                    // This connection gets its own coordinator, so its transactions are not
                    // coordinated with the device-wide transaction.
                    adoNetConn.EnlistTransactionCoordinator(                                // give new connections a transaction coordinator only when it asks for it
                        new DetachedTransactionCoordinator(_dataSourceSettings.TransactionsAllowed));
                }
            }
            return adoNetConn;
        }

        /// <summary>
        /// Advanced method handling closing of an ADO.NET connection. May be overridden, in which case base method should be called first.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="genericConnectionEventArgs"></param>
        protected virtual void ConnectionAdoNetOnClosing(object sender, GenericConnectionEventArgs genericConnectionEventArgs)
        {
        }

        /// <summary>
        /// Advanced method handling opening of an ADO.NET connection. May be overridden, in which case base method should be called first.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="genericConnectionEventArgs"></param>
        protected virtual void ConnectionAdoNetOnOpened(object sender, GenericConnectionEventArgs genericConnectionEventArgs)
        {
        }

        /// <summary>Creates ADO-COM connection respecting device settings</summary>
        private AdoComConnection CreateConnectionAdoCom(bool forExcludingTransaction)     // From version 2.x every connection check the transaction concept on its own
        {
            // This follows the same rules as CreateConnectionAdoNet. The two methods must stay in
            // step so that both connection types take part in transactions in the same way.
            AdoComConnection adoComConn = new AdoComConnection(this);

            if (_dataSourceSettings.TransactionsAllowed)                                    // transaction controller only if they are allowed
            {
                if (forExcludingTransaction)
                {                                                                           // the method will usually called when obtaining the first (primary) connection of the device to use transactions on it, therefore here forExcludingTransaction is normaly 'true'
                                                                                            // but sometimes the demand of a transaction surrounded connection may result in need for the corresponding subordinate connection also (2nd connection - see property 'this.Use2ndConnection)
                    adoComConn.EnlistTransactionCoordinator(_transactionCoordinator);       // in this case use the device wide transaction coordinator, which concludes/defers the commit or rollbach of the transaction regarding other open connections
                }
                else
                {
                    adoComConn.EnlistTransactionCoordinator(                                // give new connections a transaction coordinator only when it asks for it
                        new DetachedTransactionCoordinator(_dataSourceSettings.TransactionsAllowed));
                }
            }
            return adoComConn;
        }
        /// <summary>An internal creator which supports the two subordinated connections under one public roof</summary>
        private void CreateConnections()
        {
            // Every call replaces both connection properties with new objects. Connections created
            // by an earlier Open are not closed here.
            ConnectionAdoNet = CreateConnectionAdoNet(true);                                // if connections are created on the device level they are primary to it

            // Without the OpenADOConnectionPrimary option, ConnectionAdoCom is not assigned here,
            // and ADO.NET becomes the primary connection even for Jet.
            if (BitOperations.IsTrue((int)Options, (int)DeviceBehavior.OpenADOConnectionPrimary))   // the ADO COM connection is only created when requested by the device options
            {
                ConnectionAdoCom = CreateConnectionAdoCom(true);
            }
            else
                _primaryConnectionIsCom = false;
        }

        /// <summary>
        /// Handles the reasons for an occured exception on which may be based the failure on <see cref="Open(IGenericDeviceConnector)"/>.
        /// </summary>
        /// <param name="ex"></param>
        private void HandleOpenFailureException(Exception ex)
        {
            // Only the last failure is kept. A later failure replaces the earlier one, and a later
            // success does not clear it.
            this._openFailureReason = new ApplicationStateInfo().AppendException(ex);
        }
        #endregion Constructors

        #region Methods & Functions

        /// <summary>
        /// Device options
        /// </summary>
        public DeviceBehavior Options { get; protected internal set; }

        /// <summary>Opens an additional (not device surrounded transaction) ADO.NET connection, opened as requested by the flag. The connection will be a child of this device.</summary>
        /// <param name="forExcludingTransaction">A value of 'true' will the device to provide this object with a transaction coordinator (device level), therefore making it able to take part of device wide transactions.</param>
        /// <param name="credential">Credential from the user whithin the connection will be opened</param>
        /// <returns>The new created and open connection.</returns>
        public IGenericConnection OpenAdditionalConnection(bool forExcludingTransaction, NamePasswordCredential credential)
        {
            // The device keeps no reference to this connection. Closing and disposing it is up to
            // the caller.
            AdoNetConnection conn = CreateConnectionAdoNet(forExcludingTransaction);
            // ReSharper disable DoNotAssignDelegates
            conn.Opened += ConnectionAdoNetOnOpened;
            // Both handlers are attached before Open, so an Opened event raised during opening
            // reaches the device.
            conn.Closing += ConnectionAdoNetOnClosing;
            // ReSharper restore DoNotAssignDelegates
            conn.Open(credential);
            return conn;
        }
        /// <summary>
        /// Tries to open an additional connection. If connection succeeded the out parameter contains an object otherwise 'null'.
        /// </summary>
        /// <remarks>All exceptions on opening the connection are caught, not only those caused by a wrong user name or password.</remarks>
        /// <param name="forExcludingTransaction">Indicates that the connection may or may not participate in isolated transactions (see remarks for <see cref="OpenAdditionalConnection"/>).</param>
        /// <param name="credential">the credential from the user the connections will be opened</param>
        /// <param name="connection">declares an out parameter getting the connection as a reference, or remain 'null'.</param>
        /// <returns>Returns true or false, indicating success or failure of the attempt in a second way.</returns>
        public bool TryOpenAdditionalConnection(bool forExcludingTransaction, NamePasswordCredential credential, out IGenericConnection connection)
        {
            try
            {
                // Any exception, not only a login failure, results in false. Unlike TryOpen, the
                // failure is not recorded in OpenFailureReason.
                connection = OpenAdditionalConnection(forExcludingTransaction, credential);
                return true;
            }
            catch
            {
                connection = null;
                return false;
            }
        }
        /// <summary>
        /// The property returns the connection identifier (GUID), if available. Availability depends on the device type.
        /// </summary>
        public virtual string GUID { get { return _guid; } }

        /// <summary>
        /// Resets the connection identifier (GUID).
        /// </summary>
        public virtual void ResetGUID() { this._guid = String.Empty; }
        /// <summary><see cref="IGenericDevice.FriendlyName"/>The friendly name is used to identify the device in visual representation as short signature. In the base implementation the name of the data source settings is used.</summary>
        public virtual string FriendlyName { get { return this._dataSourceSettings.Name; } }

        /// <summary>Opens one or both device connections via the connector class.</summary>
        public void Open(IGenericDeviceConnector connector)
        {
            if (connector == null)
                throw DataExceptionManager.ArgumentNull("connector");

            // The connection objects must exist before the connector runs, because the connector
            // opens them through this device.
            CreateConnections();

            connector.Connect(this);

            // Validate runs only after Connect succeeded. An exception thrown by either one leaves
            // the handlers unattached and the Opened event unraised.
            Validate();

            // ReSharper disable DoNotAssignDelegates
            ConnectionAdoNet.Opened += ConnectionAdoNetOnOpened;
            // The handlers are attached only after a successful Connect and Validate, so the
            // opening is delivered to them by the explicit OnOpened call below.
            ConnectionAdoNet.Closing += ConnectionAdoNetOnClosing;
            // ReSharper restore DoNotAssignDelegates
            ConnectionAdoNet.OnOpened(ConnectionAdoNet);
        }
        /// <summary>
        /// Tries opening the device, including its connection handling and booking of a client license. Returns if the open Method succeeded.
        /// </summary>
        /// <param name="connector"><see cref="IGenericDeviceConnector"/></param>
        /// <returns>Success status of the connector opening</returns>
        public bool TryOpen(IGenericDeviceConnector connector)
        {
            try
            {
                Open(connector);
                return true;
            }
            catch (Exception ex)
            {
                // The exception is stored for OpenFailureReason before false is returned, so the
                // caller can still show the cause.
                HandleOpenFailureException(ex);
                return false;
            }
        }
        /// <summary>Opens one or both device connections via a interactive user credential. Returns if the connection could be opened</summary>
        public bool Open(NamePasswordCredential namePasswordCredential)
        {
            CreateConnections();

            // The ADO.NET connection is opened first. If it throws, the ADO COM connection is
            // never opened.
            ConnectionAdoNet.Open(namePasswordCredential);
            if (ConnectionAdoCom != null)
                ConnectionAdoCom.Open(namePasswordCredential);

            // When no connection ended up open, the method returns false without calling Validate.
            // No Opened event is raised and no handlers are attached on this path.
            if (!IsConnected) return false;
            Validate();
            return true;
        }
        /// <summary>
        /// Tries opening the device, via <see cref="Open"/>.
        /// </summary>
        /// <param name="namePasswordCredential"><see cref="NamePasswordCredential"/></param>
        /// <returns>Success status of the IGenericConnection.</returns>
        public bool TryOpen(NamePasswordCredential namePasswordCredential)
        {
            try
            {
                return Open(namePasswordCredential);
            }
            catch (Exception ex)
            {
                HandleOpenFailureException(ex);
                return false;
            }
        }
        /// <summary>Closes one or both device connections.</summary>
        public virtual void Close()
        {
            // The ADO COM connection is closed before the ADO.NET connection. Both checks allow
            // Close to be called before Open.
            if (ConnectionAdoCom != null)
                ConnectionAdoCom.Close();
            if (ConnectionAdoNet != null)
                ConnectionAdoNet.Close();
        }
        #endregion

        #region Properties

        #region Configuration Infos
        /// <summary>
        /// This property returns the connection settings associated with the device
        /// </summary>
        public DataConnectionSettings ConnectionSettings { get { return _connectionSettings; } }

        /// <summary>
        /// This property returns the source (server) settings associated with the device.
        /// </summary>
        public DataSourceSettings SourceConfiguration { get { return _dataSourceSettings; } }
        #endregion Configuration Infos

        #region Change 08-01-2007

        /// <summary>
        /// This property returns the transaction state of the current connection. The enumerator type returned may identify if ADO or ADO.NET or no transaction is open.
        /// </summary>
        public TransactionState CurrentTransactionState
        {
            get
            {
                // The state is AdoCom or AdoNet only while a transaction connection is active on
                // the device coordinator. Any other connection type counts as AdoNet.
                if (_transactionCoordinator == null) return TransactionState.None;
                if (_transactionCoordinator.CurrentActiveConnection == null) return TransactionState.None;
                return _transactionCoordinator.CurrentActiveConnection is AdoComConnection ? TransactionState.AdoCom : TransactionState.AdoNet;
            }
        }
        #endregion

        /// <summary>
        /// This property returns the transaction level of the current device.
        /// </summary>
        public int CurrentTransactionLevel
        {
            get
            {
                // The result is 0 when there is no coordinator, while a connection without a
                // coordinator reports -1.
                return this._transactionCoordinator == null ? 0 : this._transactionCoordinator.TransactionLevel;
            }
        }
        void IGenericDevice.SwitchTransactionsOff()
        {
            // No null check is needed, because the constructor always assigns the coordinator.
            this._transactionCoordinator.SwitchTransactionsOff();
        }
        #region Connecting
        /// <summary>
        /// This property returns the generic connection of the device.
        /// Because the device maintains two groups of services configurem the result is made dependend on the activity taking place on the device:
        /// When not busy try to retrieve the primary connection - else if the device is taking part of a transaction, the current transaction connection enlisted will be returned.
        /// </summary>
        public IGenericConnection GenericConnection
        {
            get
            {
                // An active transaction connection always wins, so all work inside a transaction
                // runs on that connection.
                if (_transactionCoordinator != null && _transactionCoordinator.CurrentActiveConnection != null)
                    return _transactionCoordinator.CurrentActiveConnection;

                bool comConnectionIsOpen = ConnectionAdoCom != null && ConnectionAdoCom.IsConnected;
                bool netConnectionIsOpen = ConnectionAdoNet != null && ConnectionAdoNet.IsConnected;
                // The primary flag decides only when both connections are open. If just one is
                // open, that one is returned whatever the flag says.
                if (comConnectionIsOpen && netConnectionIsOpen)
                    return _primaryConnectionIsCom ? (IGenericConnection)ConnectionAdoCom : ConnectionAdoNet;
                if (comConnectionIsOpen)
                    return ConnectionAdoCom;
                if (netConnectionIsOpen)
                    return ConnectionAdoNet;
                // This returns null when nothing is open. Callers such as Lookup and TraceInfo
                // depend on this.
                return null;
            }
        }

        /// <summary>
        /// This property gets or sets if the ADO COM connection uses its second connection.
        /// The value is only available and can only be set while the ADO COM connection is open.
        /// </summary>
        public bool Use2ndConnection
        {
            get
            {
                // The value is false whenever the ADO COM connection is missing or closed.
                return ConnectionAdoCom != null && ConnectionAdoCom.IsConnected && ConnectionAdoCom.Use2ndConnection;
            }
            set
            {
                // A value set while the ADO COM connection is missing or closed is discarded, not
                // stored for later.
                if (ConnectionAdoCom != null && ConnectionAdoCom.IsConnected)
                {
                    ConnectionAdoCom.Use2ndConnection = value;
                }
            }
        }
        #endregion
        #region Caching
        /// <summary>
        /// This device wide property returns the command container, an object cache class for parameterized commands.
        /// This property will be used in the connection classes to cache, reuse and identify the before prepared commands in a global scope
        /// so that they may be reused after a 2nd or further successive loading of a connection on runtime.
        /// </summary>
        public DeviceCommandCache GenericCommandCache { get { return _commandCache; } }

        /// <summary>Flags if COM adapter connection is the primary connection</summary>
        public bool PrimaryConnectionIsCom
        {
            get { return _primaryConnectionIsCom; }
            // The setter is not validated. Setting true has an effect only when both connections
            // are open.
            set { _primaryConnectionIsCom = value; }
        }

        /// <summary><see cref="IGenericDevice.ConnectionAdoCom"/>Accessor to the subordinated ADO COM connection.</summary>
        /// <remarks>This property should not be called unless you are sure what you are doing. The 'GenericConnection' property should work for all common database operations</remarks>
        /// <value>Member of type 'AdoComConnection'. The member will only be set if the flag constant 'OpenADOConnectionPrimary' was given in the device options in the constructor.</value>
        public AdoComConnection ConnectionAdoCom { get; private set; }

        /// <summary>Accessor to subordinated connection which contributes synchronous database access (ADO.NET).</summary>
        /// <remarks>This property should not be called but to know that an ADO.NET connection is open and to be provided for usage. The 'GenericConnection' property should work for all common database operations</remarks>
        /// <value>Member of type 'AdoNetConnection'.</value>
        public AdoNetConnection ConnectionAdoNet { get; private set; }

        #endregion Caching

        #region Language specific and syntactic elements
        /// <summary>Accessor to an object containing methods for the handling of the database. The methods encapsulate the implementation of the appropriate database services.</summary>
        /// <value>Returns a base object which can be derived to a strongly typed interface object. The strongly typed object can be used to implement internally specific database methods.</value>
        public IDataMethodsProvider DataMethodsProvider { get { return _dataMethodsProvider; } }

        /// <summary>Accessor to an object providing the connection strings for the database.</summary>
        public IConnectionStringProvider ConnectionStringProvider { get { return _connectionStringProvider; } }

        /// <summary>Accessor to a query provider providing provider independent query building and real database data from them (currently forward only cursors, the so called 'DataRecordset type')</summary>
        public IQueryProvider QueryProvider { get { return _queryProvider; } }

        /// <summary>Accessor to a data lookup object, encapsulating coding for lookups into database dependent catalogue / class tables. The lookup object is provided from the actual connection used by the device</summary>
        public IDataLookup Lookup
        {
            get
            {
                // An open connection or an active transaction is required. If nothing is open,
                // GenericConnection is null and accessing Lookup throws.
                return GenericConnection.Lookup;
            }
        }

        /// <summary>Accessor to an object which is intended to convert and handle data in special automatic ways when filling in and out database services at lowest level.</summary>
        public DataParameterFormatProvider QueryParameterFormatter { get { return _queryParameterFormatProvider; } }

        /// <summary>Gets the collection of query filters available for the device</summary>
        public QueryFilterCollection QueryFilters { get { return _queryFilters; } }
        #endregion Language specific infos

        #region Database User Infos

        /// <summary>The provider returns information on allowed adding database user possiblities for the device.</summary>
        public IDatabaseUserPossibilitiesProvider DatabaseUserPossibilities { get { return _databaseUserPossibilitiesProvider; } }
        #endregion Database User Infos

        #region Schema Info (table and field informations)

        /// <summary>
        /// Gets the schema info provider.
        /// </summary>
        public ISchemaInfoProvider SchemaInfoProvider
        {
            get
            {
                // The provider is created lazily after ResetSchemaInfo, so the getter never
                // returns null.
                return this._tableInfoProvider ?? (this._tableInfoProvider = new CachingTableInfoProvider(new TableInfoProvider(this)));
            }
        }

        /// <summary>The call to the method will reset (recreate) internal schema data next time on runtime. Call this method only if you know what you are doing.</summary>
        public virtual void ResetSchemaInfo()
        {
            // Only the reference is dropped. Cached schema data is rebuilt on the next access to
            // SchemaInfoProvider.
            _tableInfoProvider = null;
        }

        /// <summary>
        /// This property returns if the device is connected
        /// </summary>
        public bool IsConnected
        {
            get
            {
                // The ADO.NET connection object must exist. An open ADO COM connection counts only
                // when it does.
                return ConnectionAdoNet != null && (
                        ConnectionAdoNet.IsConnected ||
                            (ConnectionAdoCom != null && ConnectionAdoCom.IsConnected)
                    );
            }
        }

        /// <summary>Gets an information about the traceable connection source.</summary>
        public string TraceInfo
        {
            get
            {
                // GenericConnection is evaluated twice here. The text shows "Closed" when no
                // connection is open, otherwise the type name of the connection chosen at that
                // moment.
                return String.Format(CultureInfo.InvariantCulture,
                                      "Name={0}; ServerType={1}; ServerName={2}; DatabaseName={3}; Connection={4}",
                                      SourceConfiguration.Name,
                                      SourceConfiguration.ServerVersion, SourceConfiguration.ServerName,
                                      SourceConfiguration.DatabaseName,
                                      GenericConnection == null ? "Closed" : GenericConnection.GetType().Name);
            }
        }

        #endregion
        #endregion
        #region Login / Credential handling

        /// <summary>
        /// Changes the user context in the devices specification properties where applicable.
        /// </summary>
        /// <param name="credentials"><see cref="NamePasswordCredential"/></param>
        public virtual void ChangeUserContext(NamePasswordCredential credentials)
        {
        }
        #endregion Login / Credential handling

        /// <summary>Validates the device after opening. Subclasses may provide their own implementation.</summary>
        public virtual void Validate() { }

        /// <summary>
        /// Gets the reason that the application's open failed.
        /// </summary>
        public ApplicationStateInfoItem OpenFailureReason
        {
            get
            {
                // An empty item is created and kept on first access, so callers always receive an
                // object even when no open failed.
                return this._openFailureReason ?? (this._openFailureReason = new ApplicationStateInfoItem());
            }

            set
            {
                this._openFailureReason = value;
            }
        }

        /// <summary>
        /// Database user name to check - may not be available on all device types. 
        /// </summary>
        public virtual string UserName { get; set; }

        #region IDisposable implementation

        /// <summary>
        /// Call Dispose() to clean up resources.
        /// </summary>
        public void Dispose()
        {
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            // The ADO.NET connection is disposed only on an explicit Dispose, not from the
            // finalizer path.
            if (disposing)
            {
                if (ConnectionAdoNet != null)
                {
                    ConnectionAdoNet.Dispose();
                    ConnectionAdoNet = null;
                }
            }

            // The ADO COM connection is disposed on both paths, including disposing set to false.
            // Setting it to null makes a repeated call do nothing.
            if (ConnectionAdoCom != null)
            {
                ConnectionAdoCom.Dispose();
                ConnectionAdoCom = null;
            }
        }
        #endregion
    }
}
