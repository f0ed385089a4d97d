/*
 * A data source endpoint. It opens with a credential or with a connector, holds a generic
 * connection and can open further ones, and exposes its ADO COM and ADO.NET connections and a
 * command cache. It also offers parameter formatting and the service providers for data methods,
 * connection strings, queries, schema, user rights and lookups, together with the transaction
 * state and the user context.
 */
namespace Renlarex.OfficeLine.Data
{
    using Renlarex.Core.Tools;
    using Renlarex.OfficeLine.Data.Configuration;
    using Renlarex.OfficeLine.Data.Schema;
    using Renlarex.OfficeLine.Shared;
    using System;

    public interface IGenericDevice : IDisposable
    {
        #region connection handling

        /// <summary>
        /// Opening with a credential returns a bool, while opening with a connector returns
        /// nothing; both have Try forms.
        /// </summary>
        bool Open(NamePasswordCredential namePasswordCredential);
        bool TryOpen(NamePasswordCredential namePasswordCredential);
        void Open(IGenericDeviceConnector connector);
        bool TryOpen(IGenericDeviceConnector connector);
        IGenericConnection OpenAdditionalConnection(bool forExcludingTransaction, NamePasswordCredential credential);
        /// <summary>
        /// The Try form hands the connection back through the out parameter and reports success as
        /// a bool.
        /// </summary>
        bool TryOpenAdditionalConnection(bool forExcludingTransaction, NamePasswordCredential credential, out IGenericConnection connection);
        void Close();
        bool IsConnected { get; }
        DataConnectionSettings ConnectionSettings { get; }
        DataSourceSettings SourceConfiguration { get; }
        bool PrimaryConnectionIsCom { get; set; }
        #endregion


        bool Use2ndConnection { get; set; }

        AdoComConnection ConnectionAdoCom { get; }
        AdoNetConnection ConnectionAdoNet { get; }

        IGenericConnection GenericConnection { get; }

        DeviceCommandCache GenericCommandCache { get; }

        #region access to parameter handling
        String FriendlyName { get; }
        String GUID { get; }
        void ResetGUID();
        DataParameterFormatProvider QueryParameterFormatter { get; }
        #endregion access to parameter handling

        #region Access to service providers

        IDataMethodsProvider DataMethodsProvider { get; }
        IConnectionStringProvider ConnectionStringProvider { get; }
        IQueryProvider QueryProvider { get; }
        QueryFilterCollection QueryFilters { get; }
        ISchemaInfoProvider SchemaInfoProvider { get; }
        IDatabaseUserPossibilitiesProvider DatabaseUserPossibilities { get; }
        IDataLookup Lookup { get; }
        #endregion Access to service providers

        #region Transaction handling

        TransactionState CurrentTransactionState { get; }
        int CurrentTransactionLevel { get; }
        void SwitchTransactionsOff();
        #endregion Transaction handling

        #region System Methods

        String TraceInfo { get; }
        void ChangeUserContext(NamePasswordCredential credential);
        void Validate();
        ApplicationStateInfoItem OpenFailureReason { get; set; }
        String UserName { get; set; }
        #endregion
    }
}
