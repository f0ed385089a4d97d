/*
 * Hands out the Jet-specific providers for one device, creating each on first request and
 * returning the same instance on later calls to this factory. The connection string provider reads
 * the device's SourceConfiguration, the user possibilities provider depends on a global setting,
 * and table import is refused.
 */
namespace Renlarex.OfficeLine.Data.Jet
{
    using Renlarex.Settings.OfficeLine;

    internal class JetProviderFactory : IProviderFactory
    {
        #region Member

        /// <summary>
        /// Device passed to the data-methods and user-possibilities providers and read for
        /// connection settings.
        /// </summary>
        private IGenericDevice _device;
        private IConnectionStringProvider _connectionStringProvider;
        private IQueryProvider _queryProvider;
        private IDataMethodsProvider _dataMethodsProvider;
        private DataParameterFormatProvider _queryParameterFormatProvider;
        private IDatabaseUserPossibilitiesProvider _databaseUserPossibilitiesProvider;

        #endregion

        #region Ctor

        public JetProviderFactory(IGenericDevice device)
        {
            this._device = device;
        }

        #endregion

        #region Interface IProviderFactory

        public IConnectionStringProvider GetConnectionStringProvider()
        {
            // DatabaseName and ConnectionParameter are copied as strings on the first call, so
            // later changes to the device's SourceConfiguration do not reach the cached provider.
            // ConnectionParameter serves as the folder holding System.mdw.
            if (_connectionStringProvider == null)
            {
                _connectionStringProvider = new JetConnectionStringProvider(_device.SourceConfiguration.DatabaseName, _device.SourceConfiguration.ConnectionParameter);
            }
            return _connectionStringProvider;
        }

        public IDataMethodsProvider GetDataMethodsProvider()
        {
            if (_dataMethodsProvider == null)
            {
                _dataMethodsProvider = new JetDataMethodsProvider(_device);
            }
            return _dataMethodsProvider;
        }

        public DataParameterFormatProvider GetQueryParameterFormatProvider()
        {
            if (_queryParameterFormatProvider == null)
            {
                _queryParameterFormatProvider = new JetQueryParameterFormatProvider();
            }
            return _queryParameterFormatProvider;
        }

        public IQueryProvider GetQueryProvider()
        {
            if (_queryProvider == null)
            {
                _queryProvider = new JetQueryProvider();
            }
            return _queryProvider;
        }

        /// <summary>
        /// Not cached: every call throws the exception built by DataExceptionManager.NotSupported.
        /// </summary>
        public IDataTableImportProvider CreateDataTableImportProvider()
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDatabaseUserPossibilitiesProvider GetDatabaseUserPossibilitiesProvider()
        {
            if (_databaseUserPossibilitiesProvider == null)
            {
                // The IsSOOE setting is read only when the provider is first created, so the
                // chosen variant is kept even if the setting changes afterwards. Only the non-SOOE
                // variant receives the device.
                if (Renlarex.Settings.OfficeLine.ConfigurationService.CommonSettings.IsSOOE)
                {
                    _databaseUserPossibilitiesProvider = new DatabaseUserPossibilitiesProviderSooe();
                }
                else
                {
                    _databaseUserPossibilitiesProvider = new DatabaseUserPossibilitiesProvider(_device);
                }
            }
            return _databaseUserPossibilitiesProvider;
        }

        #endregion
    }
}
