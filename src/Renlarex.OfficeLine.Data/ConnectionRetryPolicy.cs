using System;
using System.Data.Common;
using Microsoft.Practices.TransientFaultHandling;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Sql;
using Renlarex.OfficeLine.Data.Sql.AzureSql;

namespace Renlarex.OfficeLine.Data
{
    public static class DbConnectionExtensions
    {
        /// <summary>
        /// wrapper for database connection open failures retry.
        /// give potential upserver backend a chance to init itself.
        /// </summary>
        /// <param name="connection"></param>
        /// <param name="retryPolicy"></param>
        public static void OpenWithRetry(this DbConnection connection, RetryPolicy retryPolicy)
        {
            // A null policy falls back to no retry, so the connection is opened exactly once.
            if (retryPolicy == null)
            {
                retryPolicy = RetryPolicy.NoRetry;
            }

            retryPolicy.ExecuteAction(connection.Open);
        }

        public static void OpenWithRetry(this DbConnection connection, RetryPolicySettings retryPolicy)
        {
            // Network-connectivity retries sit inside the outer connection policy, so each outer
            // attempt makes its own short series of connectivity attempts. A null settings
            // argument throws here.
            retryPolicy.GetConnectionRetryPolicy().ExecuteAction(() =>
            {
                retryPolicy.GetConnectionConnectivityRetryPolicy().ExecuteAction(connection.Open);
            });
        }
    }

    /// <summary>
    /// Defines different policies for Retries (transient errors)
    /// </summary>
    /// <seealso cref="RetryPolicySettingsFactory"/>
    /// <seealso cref="http://msdn.microsoft.com/en-us/library/hh680899(v=pandp.50).aspx"/>
    /// <seealso cref="http://msdn.microsoft.com/en-us/library/azure/jj851349.aspx"/>
    public class RetryPolicySettings
    {
        /// <summary>
        /// Every retry, whichever policy raised it, is logged at verbose level along with its delay
        /// and the last exception.
        /// </summary>
        private void OnRetrying(object sender, RetryingEventArgs e)
        {
            Logger.LogVerbose(() => $"Retry #[{e.CurrentRetryCount}] with delay [{e.Delay}] occurred. Last Exception: {e.LastException}");
        }

        /// <summary>
        /// Retry policy for checking if database connection can be esablished.
        /// </summary>
        public RetryPolicy ConnectionConnectivityRetryPolicy
        {
            get => _connectionConnectivityRetryPolicy;
            set
            {
                // The handler is detached from the old policy before the swap. The factory shares
                // policy instances between settings, so a handler left attached would fire for a
                // policy this object no longer uses.
                if (_connectionConnectivityRetryPolicy != null)
                {
                    _connectionConnectivityRetryPolicy.Retrying -= OnRetrying;
                }
                _connectionConnectivityRetryPolicy = value;
                if (value != null)
                {
                    _connectionConnectivityRetryPolicy.Retrying += OnRetrying;
                }
            }
        }

        /// <summary>
        /// Retry policy for connecting to database.
        /// </summary>
        public RetryPolicy ConnectionRetryPolicy
        {
            get => _connectionRetryPolicy;
            set
            {
                if (_connectionRetryPolicy != null)
                {
                    _connectionRetryPolicy.Retrying -= OnRetrying;
                }
                _connectionRetryPolicy = value;
                if (value != null)
                {
                    _connectionRetryPolicy.Retrying += OnRetrying;
                }
            }
        }

        /// <summary>
        /// Retry policy for executing db commands.
        /// </summary>
        public RetryPolicy CommandRetryPolicy
        {
            get => _commandRetryPolicy;
            set
            {
                if (_commandRetryPolicy != null)
                {
                    _commandRetryPolicy.Retrying -= OnRetrying;
                }
                _commandRetryPolicy = value;
                if (value != null)
                {
                    _commandRetryPolicy.Retrying += OnRetrying;
                }
            }
        }

        private RetryPolicy _connectionConnectivityRetryPolicy;
        private RetryPolicy _connectionRetryPolicy;
        private RetryPolicy _commandRetryPolicy;
        
        /// <summary>
        /// Retuns specific Policy or NoRetry if not set.
        /// </summary>
        public RetryPolicy GetConnectionConnectivityRetryPolicy()
        {
            return ConnectionConnectivityRetryPolicy ?? RetryPolicy.NoRetry;
        }

        /// <summary>
        /// Retuns specific Policy or NoRetry if not set.
        /// </summary>
        public RetryPolicy GetConnectionRetryPolicy()
        {
            return ConnectionRetryPolicy ?? RetryPolicy.NoRetry;
        }

        /// <summary>
        /// Retuns specific Policy or NoRetry if not set.
        /// </summary>
        public RetryPolicy GetCommandRetryPolicy()
        {
            return CommandRetryPolicy ?? RetryPolicy.NoRetry;
        }
    }
    
    /// <summary>
    /// Factory for the RetryPolicies
    /// </summary>
    public static class RetryPolicySettingsFactory
    {
        /// <summary>
        /// Retries while AzureSql Sink is connection or application restarting.
        /// </summary>
        private static readonly RetryPolicy AzureRetryPolicy = new RetryPolicy<SqlAzureTransientErrorDetectionStrategy>(
                new Incremental(5, TimeSpan.FromSeconds(1), TimeSpan.FromSeconds(2)));
        
        /// <summary>
        /// Retries while temporary network connection is not available.
        /// </summary>
        private static readonly RetryPolicy SqlConnectivityPolicy = new RetryPolicy<SqlNetworkConnectivityErrorDetectionStrategy>(
                retryCount: 2, retryInterval: TimeSpan.FromMilliseconds(1));

        /// <summary>
        /// Azure SQL Retry Policy that covers both being temporary occupied and temporary network connections issues.
        /// </summary>
        public static RetryPolicySettings AzureSql = new RetryPolicySettings
        {
            ConnectionConnectivityRetryPolicy = SqlConnectivityPolicy,
            ConnectionRetryPolicy = AzureRetryPolicy,
            CommandRetryPolicy = AzureRetryPolicy
        };
        
        /// <summary>
        /// Microsoft SQL Server Retry Policy
        /// </summary>
        public static RetryPolicySettings MicrosoftSql = new RetryPolicySettings
        {
            ConnectionConnectivityRetryPolicy = SqlConnectivityPolicy,
        };

        /// <summary>
        /// No Retry Policy.
        /// </summary>
        public static RetryPolicySettings NoRetry = new RetryPolicySettings();

        /// <summary>
        /// Returns Retry Policy for specified Upserver backend Server Version.
        /// </summary>
        /// <param name="serverVersion"></param>
        public static RetryPolicySettings GetRetryPolicy(DataServerVersion serverVersion)
        {
            // Azure SQL is checked first, so a version that matches both Azure SQL and SQL Server
            // gets the Azure policy.
            if (DataSourceSettings.IsAzureSqlServer(serverVersion))
            {
                return AzureSql;
            }
            if (DataSourceSettings.IsMsSqlServer(serverVersion))
            {
                return MicrosoftSql;
            }
            return NoRetry;
        }
    }
}
