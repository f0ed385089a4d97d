/*
 * Opens and wraps one ADO.NET connection for a device, choosing SqlConnection or OleDbConnection
 * from the device's server type and opening it under a retry policy picked by the server version.
 * Once open, the wrapped DbConnection backs the transaction handlers, can be handed out as is, or
 * can be cloned into an independent connection. BeginTransactionHandler calls RealConnection
 * directly, so Open must have run first. The provider error number stored in
 * LastInternalErrorNumber is translated into a GenericConnectionError each time LastErrorNumber is
 * read.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Reflection;
using Microsoft.Practices.TransientFaultHandling;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Configuration;

namespace Renlarex.OfficeLine.Data
{
    public sealed class AdoNetConnection : GenericConnection
    {
        #region private & internal members

        internal AdoNetConnection(IGenericDevice device)
            : base(device)
        {
        }

        private bool _disposed;

        #endregion

        #region GenericConectionn

        /// <summary>
        /// The connection string is built before the server type is checked, and an unknown server
        /// type throws before any connection object is created.
        /// </summary>
        public override void Open(NamePasswordCredential namePasswordCredential)
        {
            var connectionString = Device.ConnectionStringProvider.GetConnectionString(ConnectionStringTarget.AdoNet,
                namePasswordCredential);

            switch (Device.SourceConfiguration.ServerType)
            {
                case DataServerType.Sql:
                    RealConnection = new SqlConnection(connectionString);
                    break;

                case DataServerType.Jet:
                    RealConnection = new OleDbConnection(connectionString);
                    break;

                default:
                    throw DataExceptionManager.ConnectionOpenUnknownServerType();
            }

            // Any failure while opening, including one still left after the retries run out, is
            // rethrown as ConnectionOpenFailed with the original exception as inner exception.
            try
            {
                OpenWithRetry(RetryPolicySettingsFactory.GetRetryPolicy(Device.SourceConfiguration.ServerVersion));
            }
            catch (Exception ex)
            {
                throw DataExceptionManager.ConnectionOpenFailed(ex);
            }

            // A connection that opened but fails the provider's validation is still reported as a
            // failed open, and it stays assigned to RealConnection.
            if (Device.DataMethodsProvider.ValidateConnection(this) == false)
                throw DataExceptionManager.ConnectionOpenFailed();
        }

        /// <summary>
        /// This is the unit of work handed to the retry policies, so it can run several times.
        /// OnOpened fires only after an Open call succeeds.
        /// </summary>
        private void InternalOpen()
        {
            RealConnection.Open();
            OnOpened(this);
        }

        /// <summary>
        /// OnClosing is raised before the close, and nothing happens when no connection exists or
        /// it is not open, so a second Close does nothing.
        /// </summary>
        public override void Close()
        {
            if (RealConnection != null & IsConnected == true)
            {
                OnClosing(this);
                RealConnection.Close();
            }
        }

        /// <summary>
        /// The wrapped connection is disposed only on the first call and only for Dispose(true).
        /// The base dispose runs every time, even if disposing the connection throws.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (_disposed == false)
                {
                    if (disposing & RealConnection != null)
                    {
                        RealConnection.Dispose();
                        RealConnection = null;
                    }

                    _disposed = true;
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        #endregion

        #region NavDataConectionn

        internal DbConnection RealConnection { get; private set; }

        /// <summary>
        /// BeginTransactionHandler sets this, and commit or rollback clears it, so it is null
        /// whenever no transaction is open on this connection.
        /// </summary>
        internal DbTransaction RealTransaction { get; private set; }

        public override bool IsConnected
        {
            get
            {
                if (RealConnection == null) return false;
                return (RealConnection.State == ConnectionState.Open);
            }
        }

        /// <summary>
        /// Returns the wrapped connection itself rather than a copy, opening it first if it is
        /// closed. A caller from an assembly whose simple name differs from the one checked gets
        /// NotSupportedException.
        /// </summary>
        public DbConnection GetRealConnection()
        {
            var callingAssemblyName = Assembly.GetCallingAssembly().GetName().Name;
            if (callingAssemblyName != "Renlarex.OfficeLine.ControlCenter.Shared") throw new NotSupportedException("for internal use only");

            DbConnection connection;
            switch (Device.SourceConfiguration.ServerType)
            {
                case DataServerType.Sql:
                    connection = RealConnection;
                    break;

                case DataServerType.Jet:
                    connection = RealConnection;
                    break;

                default:
                    throw DataExceptionManager.ConnectionOpenUnknownServerType();
            }

            try
            {
                if (IsConnected == false)
                {
                    connection.OpenWithRetry(RetryPolicySettingsFactory.GetRetryPolicy(Device.SourceConfiguration.ServerVersion));
                }
            }
            catch (Exception ex)
            {
                throw DataExceptionManager.ConnectionOpenFailed(ex);
            }

            return connection;
        }

        /// <summary>
        /// Creates a new connection object through ICloneable with the same settings as the wrapped
        /// one. The clone is opened only when this connection is currently open, otherwise it is
        /// returned closed. It is not stored here, so the caller must dispose it.
        /// </summary>
        public DbConnection CloneRealConnection()
        {
            DbConnection connection;
            switch (Device.SourceConfiguration.ServerType)
            {
                case DataServerType.Sql:
                    connection = (SqlConnection) CloneInstance(((SqlConnection) RealConnection));
                    break;

                case DataServerType.Jet:
                    connection = (OleDbConnection) CloneInstance(((OleDbConnection) RealConnection));
                    break;

                default:
                    throw DataExceptionManager.ConnectionOpenUnknownServerType();
            }

            try
            {
                if (IsConnected == true)
                {
                    connection.OpenWithRetry(RetryPolicySettingsFactory.GetRetryPolicy(Device.SourceConfiguration.ServerVersion));
                }
            }
            catch (Exception ex)
            {
                throw DataExceptionManager.ConnectionOpenFailed(ex);
            }

            return connection;
        }

        /// <summary>
        /// A null instance gives null instead of throwing.
        /// </summary>
        private static object CloneInstance(ICloneable instance)
        {
            return instance?.Clone();
        }

        /// <summary>
        /// Raw provider error number, where 0 means no error; LastErrorNumber maps it to the
        /// generic enum.
        /// </summary>
        internal int LastInternalErrorNumber { get; set; }

        /// <summary>
        /// For example 2627 becomes PrimaryKeyViolation, 8152 and 4815 both become
        /// DataWouldBeTruncated, 0 stays None, and any number without a case, such as 1205, becomes
        /// Unknown.
        /// </summary>
        public override GenericConnectionError LastErrorNumber
        {
            get
            {
                var error = GenericConnectionError.None;

                switch (LastInternalErrorNumber)
                {
                    case 547: // SQL
                        error = GenericConnectionError.ConstraintViolation;
                        break;

                    case 2627: // SQL
                        error = GenericConnectionError.PrimaryKeyViolation;
                        break;

                    case 2601: // SQL
                        error = GenericConnectionError.SecondaryKeyViolation;
                        break;

                    case 8152: // SQL
                    case 4815:
                        error = GenericConnectionError.DataWouldBeTruncated;
                        break;

                    case 50000: // SQL
                        error = GenericConnectionError.UserDefinedError;
                        break;

                    case 0:
                        // no error
                        break;

                    default:
                        error = GenericConnectionError.Unknown;
                        break;
                }

                return error;
            }
        }

        /// <summary>
        /// DetachedTransactionCoordinator calls this only when its nesting level is 0, so one
        /// connection holds at most the transaction it started.
        /// </summary>
        protected internal override void BeginTransactionHandler()
        {
            RealTransaction = RealConnection.BeginTransaction();
        }

        /// <summary>
        /// Rolls back only if a transaction exists, then clears it so that a later begin starts
        /// fresh. Without a transaction the call does nothing.
        /// </summary>
        protected internal override void RollbackTransactionHandler()
        {
            RealTransaction?.Rollback();

            RealTransaction = null;
        }

        /// <summary>
        /// Commits only if a transaction exists and then clears it, in the same way as the rollback
        /// handler.
        /// </summary>
        protected internal override void CommitTransactionHandler()
        {
            RealTransaction?.Commit();

            RealTransaction = null;
        }

        #endregion

        #region IGenericConnection

        /// <summary>
        /// Each command created here is bound to this connection instance.
        /// </summary>
        public override IGenericCommand CreateCommand(GenericCommandType commandType, string commandText, bool useEnhancedTimeout)
        {
            return new AdoNetCommand(this, commandType, commandText, useEnhancedTimeout);
        }

        public override string GetParameterPlaceholder(string fieldName)
        {
            return "@" + fieldName;
        }

        #endregion

        /// <summary>
        /// A null policy falls back to NoRetry, which gives exactly one attempt. The method returns
        /// the wrapped connection, which is now open.
        /// </summary>
        internal DbConnection OpenWithRetry(RetryPolicy retryPolicy)
        {
            (retryPolicy ?? RetryPolicy.NoRetry).ExecuteAction(InternalOpen);

            return RealConnection;
        }

        /// <summary>
        /// The two policies are nested: each attempt of the outer connection policy runs the full
        /// inner connectivity policy. When every failure counts as transient, an outer policy
        /// allowing 2 retries and an inner one allowing 1 can try Open up to 3 × 2 = 6 times.
        /// </summary>
        internal DbConnection OpenWithRetry(RetryPolicySettings retryPolicy)
        {
            retryPolicy.GetConnectionRetryPolicy().ExecuteAction(() =>
            {
                retryPolicy.GetConnectionConnectivityRetryPolicy().ExecuteAction(InternalOpen);
            });

            return RealConnection;
        }
    }
}
