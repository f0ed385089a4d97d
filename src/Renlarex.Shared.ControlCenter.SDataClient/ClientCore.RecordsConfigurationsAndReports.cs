/*
 * Routes record, configuration, report and recent-list requests from the client core to an SData
 * service. Each public method picks one of three execution contexts (references, metadata or
 * master data). It hands that context a delegate, which calls the matching ServiceAdapter
 * operation on the supplied SDataContract. The method then returns what that operation produced,
 * usually by capturing it in a local variable declared before the call. Several synchronous
 * methods are thin wrappers that block on their async counterpart through TaskHelper.RunSync with
 * CancellationToken.None, so they cannot be cancelled. Report and printer calls address resources
 * through a ResourceStoreItemIdentifier in the ControlCenterMetadata store, and printers are keyed
 * by a composite selector string.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Shared.SData.Client;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Core.Data;
using Renlarex.Core.Expressions;
using Renlarex.Core.Tools;
using Renlarex.Core.Diagnostics;
using Renlarex.Core.Logging;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    public partial class ClientCore : IRealTimeDataCore
    {
        #region References

        /// <summary>
        /// Fetches one row from a data reference and records how long it took. The context is first
        /// passed through PrepareContext together with the data reference key, and the returned
        /// context replaces the parameter. Both the service call and the log entry therefore use
        /// the prepared context, including its CorrelationId.
        /// </summary>
        public Row GetDataItemFromDataReference(string dataReferenceKey, string itemKey, ApplicationContext context)
        {
            // Start timestamp for the timing entry written after the call; LogTime receives it
            // together with the reference key and item key.
            long tic = HighResolutionTimer.Now();
            context = PrepareContext(context, dataReferenceKey);
            // Declared outside the delegate so the row read inside it can be returned once Execute
            // finishes; it stays null if the delegate never assigns it.
            Row result = null;
            ReferencesContext.Execute<Row>(delegate(SDataContract s)
            {
                result = ServiceAdapter.GetItem<Row>(s, dataReferenceKey, itemKey, context);
                return result;
            }
            , context);
            // Written only after Execute has returned, so the measured span covers context
            // preparation and the service round trip.
            TraceLog.Logger.LogTime("SDataClientAdapter_GetDataItemFromDataReference", tic, String.Format("DataReference='{0}' itemKey='{1}'", dataReferenceKey, itemKey), context.CorrelationId);
            return result;
        }
        #endregion References

        #region Metadata

        // Getdatabaserecord
        // Liest einen einzelnen Datensatz aus der provider-verknüpften Datenquelle aus.
        public DataActionResult<DataContainer> GetRecord(DataActionRequest request, ApplicationContext context)
        {
            // Blocks the caller on GetRecordAsync; because CancellationToken.None is passed, this
            // path offers no way to cancel the read.
            return TaskHelper.RunSync<DataActionResult<DataContainer>>(() => GetRecordAsync(request, context, CancellationToken.None));
        }

        // Liest einen einzelnen Datensatz aus der provider-verknüpften Datenquelle aus.
        public async Task<DataActionResult<DataContainer>> GetRecordAsync(DataActionRequest request, ApplicationContext context, CancellationToken cancellationToken)
        {
            // Captured by the async delegate below; ExecuteAsync is awaited before the value is
            // returned, so the assignment made inside the delegate is visible at the return
            // statement.
            DataActionResult<DataContainer> result = null;

            // The token goes both to ExecuteAsync and into the ReadAsync call, so a cancellation
            // can reach the context and the service request alike.
            await MetadataContext.ExecuteAsync(async delegate (SDataContract s)
                        {
                            result = await ServiceAdapter.ReadAsync<DataContainer>(s, request, context, cancellationToken);
                        }, context, cancellationToken);

            return result;
        }


        // Gibt eine Datensatz-Vorlage der provider-verknüpften Datenquelle zurück.
        public DataActionResult<DataContainer> GetRecordTemplate(DataActionRequest request, ApplicationContext context)
        {
            // Same blocking wrapper as GetRecord, here over GetRecordTemplateAsync, again with no
            // cancellation.
            return TaskHelper.RunSync<DataActionResult<DataContainer>>(() => GetRecordTemplateAsync(request, context, CancellationToken.None));
        }

        // Gibt eine Datensatz-Vorlage der provider-verknüpften Datenquelle zurück.
        public async Task<DataActionResult<DataContainer>> GetRecordTemplateAsync(DataActionRequest request, ApplicationContext context, CancellationToken cancellationToken)
        {
            DataActionResult<DataContainer> result = null;

            await MetadataContext.ExecuteAsync(async delegate (SDataContract s)
            {
                // TemplateAsync asks the service for a record template instead of a stored record;
                // the request and context are passed in the same way as for a read.
                result = await ServiceAdapter.TemplateAsync<DataContainer>(s, request, context, cancellationToken);
            }, context, cancellationToken);

            return result;
        }


        // Getdatabaserecordset
        // Liest eine Datensatzmenge aus der provider-verknüpften Datenquelle aus.
        public DataActionResult<DataContainerSet> GetRecords(DataActionRequest request, ApplicationContext context)
        {
            // Unlike GetRecord, record sets go through MasterDataContext and call the synchronous
            // Query directly rather than an async counterpart; the delegate's return value is
            // passed straight back to the caller.
            return MasterDataContext.Execute(delegate (SDataContract s)
            {
                return ServiceAdapter.Query<DataContainerSet>(s, request, context);
            }, context);
        }


        // Creatdatabaserecord
        // Erstellt einen einzelnen Datensatz im Client.
        public DataActionResult<DataContainer> CreateRecord(DataActionRequest<DataContainer> request, ApplicationContext context)
        {
            // Create, update and delete all run through MasterDataContext and return what the
            // adapter returns, with no post-processing here.
            return MasterDataContext.Execute(delegate (SDataContract s)
            {
                return ServiceAdapter.Create<DataContainer>(s, request, context);
            }, context);
        }


        // Updatedatabaserecord
        // Speichert einen einzelnen Datensatz im Client.
        public DataActionResult<DataContainer> UpdateRecord(DataActionRequest<DataContainer> request, ApplicationContext context)
        {
            return MasterDataContext.Execute(delegate (SDataContract s)
            {
                return ServiceAdapter.Update<DataContainer>(s, request, context, true);
            }, context);
        }


        // Copydatabaserecord
        // Kopiert einen einzelnen Datensatz im Client.
        public DataServiceExecuteResponse CopyRecord(DataServiceExecuteRequest request, ApplicationContext context)
        {
            // Builds the service operation name from the resource name by replacing each dot with
            // an underscore and appending a suffix; for example, ResourceName "Sales.Order" gives
            // "Sales_Order_CopyRecord". A null ResourceName throws here, before any context is
            // entered.
            string operationName = request.ResourceName.Replace('.', '_') + "_CopyRecord";
            // The copy runs as a named data service execution rather than as a create, which is
            // why the response type is DataServiceExecuteResponse.
            return MasterDataContext.Execute(delegate (SDataContract s)
            {
                return ServiceAdapter.ExecuteDataService(s, operationName, request, context);
            }, context);
        }


        // Deletedatabaserecord
        // Löscht einen Datensatz im Client.
        public DataActionResult DeleteRecord(DataActionRequest request, ApplicationContext context)
        {
            return MasterDataContext.Execute(delegate (SDataContract s)
            {
                return ServiceAdapter.Delete(s, request, context);
            }, context);

        }

        #endregion Metadata

        #region Configuration DataCustom

        // getCustomconfigurationlist
        // Gibt eine Liste der vorhandenen Dialog-Konfigurationen im Client zurück.
        public ConfigurationUnits GetCustomConfigurationList(ApplicationContext context)
        {
            // The configuration methods below share one shape: a default result, a MetadataContext
            // call naming a ConfigurationDataSource service operation, and the captured value
            // returned afterwards.
            ConfigurationUnits result = null;
            MetadataContext.Execute(delegate (SDataContract s)
            {
                // Only the context accompanies the operation name, so which units are listed is
                // decided by the service for that context.
                result = ServiceAdapter.ExecuteServiceOperation<ConfigurationUnits>(s, "ConfigurationDataSource_GetCustomConfigurationList", context);
                return result;
            }, context);
            return result;
        }

        // getcustomconfiguration
        // Liest einen einzelnen Dialog aus dem Client aus.
        public ConfigurationUnit GetCustomConfiguration(string key, ApplicationContext context)
        {
            ConfigurationUnit result = null;
            MetadataContext.Execute(delegate (SDataContract s)
            {
                // The key is sent as the single argument of the operation; the unit that comes
                // back is returned as is, including null.
                result = ServiceAdapter.ExecuteServiceOperation<ConfigurationUnit>(s, "ConfigurationDataSource_GetCustomConfiguration", key, context);
                return result;
            }, context);
            return result;
        }


        // deletecustomconfiguration
        // Löscht einen Dialog im Client.
        public bool DeleteCustomConfiguration(string key, ApplicationContext context)
        {
            // Starts as false, so the method returns false if the delegate does not assign a
            // value.
            bool result = false;
            MetadataContext.Execute(delegate (SDataContract s)
            {
                result = ServiceAdapter.ExecuteServiceOperation<bool>(s, "ConfigurationDataSource_DeleteCustomConfiguration", key, context);
                return result;
            }, context);
            return result;
        }


        // savecustomconfiguration
        // Speichert einen einzelnen Dialog im Client.
        public ConfigurationUnit SaveCustomConfiguration(ConfigurationUnit unit, ApplicationContext context)
        {
            ConfigurationUnit result = null;
            MetadataContext.Execute(delegate (SDataContract s)
            {
                // The unit returned by the service is handed back, not the unit that was passed
                // in, so callers should continue with the returned object.
                result = ServiceAdapter.ExecuteServiceOperation<ConfigurationUnit>(s, "ConfigurationDataSource_SaveCustomConfiguration", unit, context);
                return result;
            }, context);
            return result;
        }


        // SaveConfigurationUnits
        // Speichert eine Menge von Dialogen im Client.
        public SaveConfigurationUnitsResponse SaveConfigurationUnits(ConfigurationUnits units, ApplicationContext context)
        {
            SaveConfigurationUnitsResponse result = null;

            // The units are wrapped in a request object and sent through the overload that takes
            // both a request type and a response type. This operation name carries no
            // ConfigurationDataSource prefix.
            SaveConfigurationUnitsRequest request = new SaveConfigurationUnitsRequest() { ConfigurationUnits = units };
            MetadataContext.Execute(delegate (SDataContract s)
            {
                // This delegate returns nothing, unlike the single-item configuration calls, so
                // only the captured variable carries the response out.
                result = ServiceAdapter.ExecuteServiceOperation<SaveConfigurationUnitsRequest, SaveConfigurationUnitsResponse>(s, "SaveConfigurationUnits", request, context);
            }, context);

            return result;
        }

        #endregion Configuration DataCustom

        #region Configuration DataViews

        // getdataviewconfigurationlist
        // Gibt eine Liste der vorhandenen Dateneingabe-Konfigurationen im Client zurück.
        public DataEditConfigurations GetDataEditConfigurationList(ApplicationContext context)
        {
            DataEditConfigurations result = null;
            MetadataContext.Execute(delegate (SDataContract s)
            {
                // Same pattern as GetCustomConfigurationList, but for data edit configurations.
                result = ServiceAdapter.ExecuteServiceOperation<DataEditConfigurations>(s, "ConfigurationDataSource_GetDataEditConfigurationList", context);
                return result;
            }, context);
            return result;
        }

        // getdataeditconfiguration
        // Liest einen einzelne Dateneingabe-Konfiguration aus dem Client aus.
        public DataEditConfiguration GetDataEditConfiguration(string key, ApplicationContext context)
        {
            DataEditConfiguration result = null;
            MetadataContext.Execute(delegate (SDataContract s)
            {
                result = ServiceAdapter.ExecuteServiceOperation<DataEditConfiguration>(s, "ConfigurationDataSource_GetDataEditConfiguration", key, context);
                return result;
            }, context);
            return result;
        }


        // deletedataeditconfiguration
        // Löscht eine Dateneingabe-Konfiguration im Client.
        public bool DeleteDataEditConfiguration(string key, ApplicationContext context)
        {
            // Preset to false for the same reason as in DeleteCustomConfiguration.
            bool result = false;
            MetadataContext.Execute(delegate (SDataContract s)
            {
                result = ServiceAdapter.ExecuteServiceOperation<bool>(s, "ConfigurationDataSource_DeleteDataEditConfiguration", key, context);
                return result;
            }, context);
            return result;
        }

        // saveDataEditConfigurations
        // Speichert eine Liste mit Dateneingabe-Konfigurationen.
        public SaveDataEditConfigurationsResponse SaveDataEditConfigurations(DataEditConfigurations units, ApplicationContext context)
        {
            SaveDataEditConfigurationsResponse result = null;

            // Same wrapping as in SaveConfigurationUnits, with the list placed in the
            // DataEditConfigurations property and sent to the SaveDataEditConfigurations
            // operation.
            SaveDataEditConfigurationsRequest request = new SaveDataEditConfigurationsRequest() { DataEditConfigurations = units };
            MetadataContext.Execute(delegate (SDataContract s)
            {
                result = ServiceAdapter.ExecuteServiceOperation<SaveDataEditConfigurationsRequest, SaveDataEditConfigurationsResponse>(s, "SaveDataEditConfigurations", request, context);
            }, context);

            return result;
        }

        // saveDataEditConfiguration 
        // Speichert eine einzelne Dateneingabe-Konfiguration im Client.
        public DataEditConfiguration SaveDataEditConfiguration(DataEditConfiguration unit, ApplicationContext context)
        {
            DataEditConfiguration result = null;
            MetadataContext.Execute(delegate (SDataContract s)
            {
                // As with custom configurations, the saved configuration returned by the service
                // is what the caller receives.
                result = ServiceAdapter.ExecuteServiceOperation<DataEditConfiguration>(s, "ConfigurationDataSource_SaveDataEditConfiguration", unit, context);
                return result;
            }, context);
            return result;
        }

        #endregion Configuration DataViews

        #region Configuration ReportParts

        // getreportpart
        // Liest einen einzelnen Report aus dem Client aus.
        public ReportPart GetReportPart(string partKey, string configId, ApplicationContext context)
        {
            // Blocking wrapper over GetReportPartAsync without cancellation.
            return TaskHelper.RunSync<ReportPart>(() => GetReportPartAsync(partKey, configId, context, CancellationToken.None));
        }

        // GetreportpartAsync
        // Liest einen einzelnen Report aus dem Client aus.
        public async Task<ReportPart> GetReportPartAsync(string partKey, string configId, ApplicationContext context, CancellationToken cancellationToken)
        {
            ReportPart result = null;

            await MetadataContext.ExecuteAsync(async delegate (SDataContract s)
            {
                // The item is addressed by store ControlCenterMetadata, type ReportPart and the
                // part key, with no expression.
                result = await ServiceAdapter.GetItemAsync<ReportPart>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPart", partKey, null, context), context, cancellationToken);
            }, context, cancellationToken);

            return result;
        }


        // getreportparts
        // Liest mehrere verschiedene Reports aus dem Client aus.
        public ReportParts GetReportParts(ApplicationContext context, IExpression expression)
        {
            ReportParts result = null;
            // Built once, outside the delegate, with a null key and the caller's expression, so
            // the expression alone decides which parts the list contains.
            ResourceStoreItemIdentifier resourceStoreItemIdentifier = new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPart", null, expression, context);
            MetadataContext.Execute(delegate (SDataContract s)
            {
                result = ServiceAdapter.GetList<ReportParts>(s, resourceStoreItemIdentifier, context);
                return result;
            }, context);
            return result;
        }


        // getreportpartprints
        // Gibt eine Liste der auf diese Report-Definition zugreifende Reports-Instanzen im Client zurück.
        public ReportDefinitions GetReportPartDefinitions(ApplicationContext context, IExpression expression)
        {
            ReportDefinitions result = null;
            // Same pattern as GetReportParts but against the ReportDefinition type, returning the
            // definitions that the expression selects.
            ResourceStoreItemIdentifier resourceStoreItemIdentifier = new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportDefinition", null, expression, context);
            MetadataContext.Execute(delegate (SDataContract s)
            {
                result = ServiceAdapter.GetList<ReportDefinitions>(s, resourceStoreItemIdentifier, context);
                return result;
            }, context);
            return result;
        }

        #endregion Configuration ReportParts

        #region Configuration ReportPrinters

        // loadreportprinters
        // Gibt eine Liste der konfigurierten Report-Drucker im Client zurück.
        public ReportPrinters LoadReportPrinters(IExpression expression, string orderBy, ApplicationContext context)
        {
            ReportPrinters result = null;
            MetadataContext.Execute(delegate (SDataContract s)
            {
                // Uses the identifier constructor with one more argument, passed as null, and the
                // plural type name ReportPrinters, while the single-printer calls use
                // ReportPrinter.
                result = ServiceAdapter.GetList<ReportPrinters>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPrinters", null, expression, null, context), context);
                return result;
            }, context);

            return result;
        }


        // loadreportprinter
        // Liest einen einzelnen Report-Drucker aus dem Client aus.
        public ReportPrinter LoadReportPrinter(ApplicationContext context, short mandantId, string bericht, string userName, string computerName)
        {
            ReportPrinter result = null;
            // Composite key in the order bericht, mandantId, userName, computerName, joined by
            // ";.;". For example, "Inv", 3, "u1" and "pc7" give "Inv;.;3;.;u1;.;pc7".
            // SaveReportPrinter and DeleteReportPrinter build the key in the same order, so all
            // three must stay aligned.
            string selector = String.Join(";.;", bericht, mandantId, userName, computerName);
            MetadataContext.Execute(delegate (SDataContract s)
            {
                result = ServiceAdapter.GetItem<ReportPrinter>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPrinter", selector, null, context), context);
                return result;
            }, context);
            return result;
        }


        // createreportprinter
        // Erstellt einen einzelnen Report-Drucker im Client.
        public ReportPrinter CreateReportPrinter(ReportPrinter reportPrinter, ApplicationContext context)
        {
            // Creation posts to the type with no selector, unlike saving and deleting, which
            // address an existing printer by its composite key.
            ReportPrinter result = null;
            MetadataContext.Execute(delegate (SDataContract s)
            {
                // The printer is posted to the "ReportPrinter" resource.
                result = ServiceAdapter.PostItem(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPrinter", null, null, context), reportPrinter, context);
                return result;
            }, context);
            return result;
        }


        // savereportprinter
        // Speichert einen einzelnen Report-Drucker im Client.
        public ReportPrinter SaveReportPrinter(ReportPrinter reportPrinter, ApplicationContext context)
        {
            ReportPrinter result = null;
            MetadataContext.Execute(delegate (SDataContract s)
            {
                //selector muss beim Update gebildet werden (nicht out Item), denn out-Item wird mangels BerichtFullName über Query gebildet, und darin ist BerichtName nicht enthalten(Inheritance)
                string selector = String.Join(";.;", reportPrinter.Bericht, reportPrinter.Mandant,reportPrinter.UserName,reportPrinter.ComputerName);
                // PutItem targets the key built from the printer being saved, in the same field
                // order that LoadReportPrinter and DeleteReportPrinter use.
                result = ServiceAdapter.PutItem(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPrinter", selector, null, context), reportPrinter, context);
                return result;
            }, context);

            return result;
        }


        // deletereportprinter
        // Löscht einen einzelnen Report-Drucker im Client.
        public bool DeleteReportPrinter(ApplicationContext context, short mandantId, string bericht, string userName, string computerName)
        {
            // Preset to true and handed back by the delegate untouched, since the result of
            // DeleteItem is not stored in it.
            bool result = true;
            // Same composite key layout as in LoadReportPrinter.
            string selector = String.Join(";.;", bericht, mandantId, userName, computerName);
            MetadataContext.Execute(delegate (SDataContract s)
            {
                ServiceAdapter.DeleteItem(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPrinter", selector, null, context), context);
                return result;
            }, context);
            return result;
        }


        #endregion Configuration ReportPrinters

        #region RecentList

        // SaveRecentLists
        // Speichert eine Liste mit RecentList-Elementen
        public SaveRecentListsResponse SaveRecentLists(ShortRecentLists lists, ApplicationContext context)
        {
            SaveRecentListsResponse result = null;

            // Wraps the lists in a request for the SaveRecentLists operation; the async variant
            // below builds the same request.
            SaveRecentListsRequest request = new SaveRecentListsRequest() { RecentLists = lists };
            MetadataContext.Execute(delegate (SDataContract s)
            {
                result = ServiceAdapter.ExecuteServiceOperation<SaveRecentListsRequest, SaveRecentListsResponse>(s, "SaveRecentLists", request, context);
            }, context);

            return result;
        }

        public async Task<SaveRecentListsResponse> SaveRecentListsAsync(ShortRecentLists lists, ApplicationContext context, CancellationToken cancellationToken)
        {
            SaveRecentListsResponse result = null;
            SaveRecentListsRequest request = new SaveRecentListsRequest() { RecentLists = lists };

            // Uses the async service operation and passes the token through, so unlike the
            // synchronous version this call can be cancelled.
            await MetadataContext.ExecuteAsync(async delegate (SDataContract s)
            {
                result= await ServiceAdapter.ExecuteServiceOperationAsync<SaveRecentListsRequest, SaveRecentListsResponse>(s, "SaveRecentLists", request, context, cancellationToken);
            }, context, cancellationToken);

            return result;
        }

        public GetRecentListResponse GetRecentList(string resource, string name, string dataClassFullname, string dataClassFilterValues, ApplicationContext context)
        {
            // Blocks on GetRecentListAsync with no cancellation.
            return TaskHelper.RunSync(() => GetRecentListAsync(resource, name, dataClassFullname, dataClassFilterValues, context, CancellationToken.None));
        }

        public async Task<GetRecentListResponse> GetRecentListAsync(string resource, string name, string dataClassFullname, string dataClassFilterValues, ApplicationContext context, CancellationToken cancellationToken)
        {
            GetRecentListResponse result = null;

            // All four lookup values are copied into the request unchanged; none is checked for
            // null here.
            GetRecentListRequest request = new GetRecentListRequest() { Resource = resource, Name = name, DataClassFullname = dataClassFullname, DataClassFilterValues = dataClassFilterValues };
            await MetadataContext.ExecuteAsync(async delegate (SDataContract s)
            {
                result = await ServiceAdapter.ExecuteServiceOperationAsync<GetRecentListRequest, GetRecentListResponse>(s, "GetRecentList", request, context, cancellationToken);
            }, context, cancellationToken);

            return result;
        }

        public DeleteRecentListResponse DeleteRecentLists(bool onlyForCurrentClient, ApplicationContext context)
        {
            // Blocks on DeleteRecentListsAsync with no cancellation.
            return TaskHelper.RunSync(() => DeleteRecentListsAsync(onlyForCurrentClient, context, CancellationToken.None));
        }

        public async Task<DeleteRecentListResponse> DeleteRecentListsAsync(bool onlyForCurrentClient, ApplicationContext context, CancellationToken cancellationToken)
        {
            DeleteRecentListResponse result = null;
            // OnlyForCurrentClient is the only field set on the request.
            DeleteRecentListRequest request = new DeleteRecentListRequest() { OnlyForCurrentClient = onlyForCurrentClient };

            await MetadataContext.ExecuteAsync(async delegate (SDataContract s)
            {
                result = await ServiceAdapter.ExecuteServiceOperationAsync<DeleteRecentListRequest, DeleteRecentListResponse>(s, "DeleteRecentLists", request, context, cancellationToken);
            }, context, cancellationToken);

            return result;
        }

        #endregion RecentList

        #region RealTimeData Common Service

        public DataRecordCopyWithParentResponse DataRecordCopyWithParent(DataRecordCopyWithParentRequest request, ApplicationContext context)
        {
            // Starts as an empty response, so callers get a non-null object even when the service
            // returns no container.
            DataRecordCopyWithParentResponse result = new DataRecordCopyWithParentResponse();
            MetadataContext.Execute(delegate (SDataContract s)
            {
                // The service answers with a generic DataContainer instead of the response type,
                // so its named values are copied into a typed response below.
                DataContainer dc = ServiceAdapter.ExecuteServiceOperation<DataRecordCopyWithParentRequest, DataContainer>(s, "DataRecordCopyWithParent", request, context);

                // Only a non-null container replaces the default response. The value names read
                // here must match what the service puts into the container: IsWithParent is read
                // as bool, and ErrorMessage and the three key field/value pairs are read as
                // strings.
                if (dc != null)
                {
                    result = new DataRecordCopyWithParentResponse()
                    {
                        IsWithParent = dc.GetValue<bool>("IsWithParent"),
                        ErrorMessage = dc.GetValue<string>("ErrorMessage"),
                        PrimaryKeyField1 = dc.GetValue<string>("PrimaryKeyField1"),
                        PrimaryKeyValue1 = dc.GetValue<string>("PrimaryKeyValue1"),
                        PrimaryKeyField2 = dc.GetValue<string>("PrimaryKeyField2"),
                        PrimaryKeyValue2 = dc.GetValue<string>("PrimaryKeyValue2"),
                        PrimaryKeyField3 = dc.GetValue<string>("PrimaryKeyField3"),
                        PrimaryKeyValue3 = dc.GetValue<string>("PrimaryKeyValue3"),
                    };
                }
            }
            , context);

            // Either the default response or the one filled from the container.
            return result;
        }

        #endregion

    }

}
