using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Sql.AzureSql;
using Renlarex.OfficeLine.Data.Sql.MsSql;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.OfficeLine.Data.Sql
{
    /// <summary>
    ///     Class that returns various Sql specific classes necessary to execute
    ///     Actions against a Sql data source
    /// </summary>
    /// <seealso cref="Renlarex.OfficeLine.Data.IProviderFactory" />
    public class SqlProviderFactory : IProviderFactory
    {
        /// <summary>
        ///     The device
        /// </summary>
        private IGenericDevice _device;

        /// <summary>
        ///     The query provider
        /// </summary>
        private IQueryProvider _queryProvider;

        /// <summary>
        ///     The connection string provider
        /// </summary>
        private IConnectionStringProvider _connectionStringProvider;

        /// <summary>
        ///     The data methods provider
        /// </summary>
        private IDataMethodsProvider _dataMethodsProvider;

        /// <summary>
        ///     The query parameter format provider
        /// </summary>
        private DataParameterFormatProvider _queryParameterFormatProvider;

        private IDatabaseUserPossibilitiesProvider _databaseUserPossibilitiesProvider;

        /// <summary>
        ///     Initializes a new instance of the <see cref="SqlProviderFactory" /> class.
        /// </summary>
        /// <param name="device">The device.</param>
        public SqlProviderFactory(IGenericDevice device)
        {
            _device = device;
        }

        /// <summary>
        ///     Returns a connection string provider
        /// </summary>
        /// <returns></returns>
        public IConnectionStringProvider GetConnectionStringProvider()
        {
            // The first call fixes the provider for the life of this factory; later changes to the
            // device's source configuration are not picked up.
            if (_connectionStringProvider == null)
                return
                    _connectionStringProvider = GetConnectionStringProvider(
                        _device.SourceConfiguration.ServerVersion, _device.SourceConfiguration.ServerName,
                        _device.SourceConfiguration.DatabaseName);
            return _connectionStringProvider;
        }

        /// <summary>
        ///     Gets the connection string provider.
        /// </summary>
        /// <param name="serverVersion">The server version.</param>
        /// <param name="serverName">Name of the server.</param>
        /// <param name="databaseName">Name of the database.</param>
        /// <returns></returns>
        public static IConnectionStringProvider GetConnectionStringProvider(DataServerVersion serverVersion, string serverName, string databaseName)
        {
            // Every version that is not MS SQL Server, including any unknown value, falls through
            // to the Azure SQL provider rather than failing.
            if (!DataSourceSettings.IsMsSqlServer(serverVersion))
                return new AzureSqlConnectionStringProvider(serverName, databaseName);

            return new MsSqlConnectionStringProvider(serverName, databaseName);
        }

        /// <summary>
        ///     Gets the data methods provider.
        /// </summary>
        /// <returns></returns>
        public IDataMethodsProvider GetDataMethodsProvider()
        {
            // Only the versions listed below are accepted; MsSql70, MsSql80 and MsSql90 reach the
            // default branch and throw, although the query provider still handles them.
            if (_dataMethodsProvider == null)
                switch (_device.SourceConfiguration.ServerVersion)
                {
                    case DataServerVersion.AzureSql110:
                        _dataMethodsProvider = new AzureSqlDataMethodsProvider110(_device);
                        break;
                    // SQL Server 2008 and 2012 share the provider for the 2005 feature level.
                    case DataServerVersion.MsSql100:
                    case DataServerVersion.MsSql110:
                        _dataMethodsProvider = new MsSqlDataMethodsProviderMsSql2005(_device);
                        break;
                    // SQL Server 2014 and later share one provider; a new version value must be
                    // added here or it throws.
                    case DataServerVersion.MsSql120:
                    case DataServerVersion.MsSql130:
                    case DataServerVersion.MsSql140:
                        _dataMethodsProvider = new MsSqlDataMethodsProviderMsSql2014(_device);
                        break;

                    default:
                        // Nothing is cached when this throws, so each later call evaluates the
                        // switch again and throws again.
                        throw DataExceptionManager.InvalidServerVersion();
                }

            return _dataMethodsProvider;
        }

        /// <summary>
        ///     Returns a query parameter format provider
        /// </summary>
        /// <returns></returns>
        public DataParameterFormatProvider GetQueryParameterFormatProvider()
        {
            if (_queryParameterFormatProvider == null) _queryParameterFormatProvider = new SqlQueryParameterFormatProvider();
            return _queryParameterFormatProvider;
        }

        /// <summary>
        ///     Returns a query provider
        /// </summary>
        /// <returns></returns>
        public IQueryProvider GetQueryProvider()
        {
            if (_queryProvider == null) _queryProvider = new SqlQueryProvider(_device.SourceConfiguration);
            return _queryProvider;
        }

        /// <summary>
        ///     Returns a data table import provider
        /// </summary>
        /// <returns></returns>
        public IDataTableImportProvider CreateDataTableImportProvider()
        {
            // A new import provider is returned on every call, unlike the other providers, which
            // are cached per factory.
            return new SqlDataTableImportProvider();
        }

        public IDatabaseUserPossibilitiesProvider GetDatabaseUserPossibilitiesProvider()
        {
            if (_databaseUserPossibilitiesProvider == null)
            {
                // The setting is read only on the first call; the chosen provider is kept even if
                // the setting changes later.
                if (CommonSettings.IsSOOE)
                    _databaseUserPossibilitiesProvider = new DatabaseUserPossibilitiesProviderSooe();
                else
                    _databaseUserPossibilitiesProvider = new DatabaseUserPossibilitiesProvider(_device);
            }

            return _databaseUserPossibilitiesProvider;
        }
    }
}
