/*
 * Declares the contract for a service that returns parts, groups, messages, menus, reports,
 * configurations and records, and writes changes back. Nearly every member takes an
 * ApplicationContext on each call; only IsInitialized, Release and the parameterless
 * GetEnviromentRevision overloads do without one. Many operations pair a synchronous method with a
 * Task-returning one that adds a CancellationToken; InitializeAsync and the
 * GetEnviromentRevisionAsync overloads are the exceptions and cannot be cancelled through this
 * interface. Record operations wrap their input in DataActionRequest and return DataActionResult,
 * whose type argument names the container handed back. The interface enforces no call order among
 * Initialize, the data members and Release.
 */
#region Using

using Renlarex.Core.Expressions;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;
using System.Threading.Tasks;
using System.Threading;

#endregion

namespace Renlarex.Shared.RealTimeData.Common
{
    public interface IRealTimeDataCore
    {
        /// <summary>
        /// Only a getter is declared here, so callers can test the flag but cannot set it through
        /// this interface.
        /// </summary>
        bool IsInitialized { get; }

        void Initialize(ApplicationContext context);

        Task InitializeAsync(ApplicationContext context);

        void Release();

        /// <summary>
        /// The overloads differ only in whether the caller supplies the ApplicationContext.
        /// </summary>
        IEnviromentRevision GetEnviromentRevision();

        Task<IEnviromentRevision> GetEnviromentRevisionAsync();

        IEnviromentRevision GetEnviromentRevision(ApplicationContext context);

        Task<IEnviromentRevision> GetEnviromentRevisionAsync(ApplicationContext context);

        /// <summary>
        /// Selects by IExpression and returns a collection; GetMessage below fetches a single
        /// Message by string key instead.
        /// </summary>
        Messages GetMessages(ApplicationContext context, IExpression expression);

        Message GetMessage(ApplicationContext context, string key);

        MenuDefinitionItems GetMenuItems(ApplicationContext context, IExpression expression);

        /// <summary>
        /// The three group getters share one signature and differ only in which group list they
        /// return; GetPartGroup then fetches one group by groupKey and takes the key before the
        /// context.
        /// </summary>
        Groups GetPartGroups(ApplicationContext context);

        Groups GetReportGroups(ApplicationContext context);

        Groups GetLinkGroups(ApplicationContext context);

        Group GetPartGroup(string groupKey, ApplicationContext context);

        /// <summary>
        /// Takes a Part and returns a Part, the same shape SavePart has further down, so the caller
        /// receives whatever the implementation hands back rather than void.
        /// </summary>
        Part CreatePart(Part part, ApplicationContext context);

        /// <summary>
        /// Addresses the part through its parent's PartType and key plus a configId, not through a
        /// key of its own.
        /// </summary>
        SelectionPart GetSelectionPart(Enumerations.PartType parentType, string parentKey, string configId, ApplicationContext context);

        /// <summary>
        /// Every GetPart overload requires a configId; the PartType overloads put the type next to
        /// the key, and each async form appends a CancellationToken.
        /// </summary>
        Part GetPart(string partKey, string configId, ApplicationContext context);

        Task<Part> GetPartAsync(string partKey, string configId, ApplicationContext context, CancellationToken cancellationToken);

        Part GetPart(string partKey, Enumerations.PartType partType, string configId, ApplicationContext context);

        Task<Part> GetPartAsync(string partKey, Enumerations.PartType partType, string configId, ApplicationContext context, CancellationToken cancellationToken);

        /// <summary>
        /// Works like GetPart with NamedParameters inserted before the context; the same PartType
        /// overloads and async pairing apply.
        /// </summary>
        Part GetPartWithChildren(string partKey, string configId, NamedParameters parameters, ApplicationContext context);

        Task<Part> GetPartWithChildrenAsync(string partKey, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken);

        Part GetPartWithChildren(string partKey, Enumerations.PartType partType, string configId, NamedParameters parameters, ApplicationContext context);

        Task<Part> GetPartWithChildrenAsync(string partKey, Enumerations.PartType partType, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken);

        /// <summary>
        /// The four typed getters from here to GetDataEditPartAsync use the parameter list of
        /// GetPartWithChildren without a PartType and differ only in the part type they return.
        /// </summary>
        MasterDetailPart GetMasterDetailPart(string partKey, string configId, NamedParameters parameters, ApplicationContext context);

        Task<MasterDetailPart> GetMasterDetailPartAsync(string partKey, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken);

        PivotPart GetPivotPart(string partKey, string configId, NamedParameters parameters, ApplicationContext context);

        Task<PivotPart> GetPivotPartAsync(string partKey, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken);

        DataSearchPart GetDataSearchPart(string partKey, string configId, NamedParameters parameters, ApplicationContext context);

        Task<DataSearchPart> GetDataSearchPartAsync(string partKey, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken);

        DataEditPart GetDataEditPart(string partKey, string configId, NamedParameters parameters, ApplicationContext context);

        Task<DataEditPart> GetDataEditPartAsync(string partKey, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken);

        /// <summary>
        /// Unlike the typed getters above, report parts take no NamedParameters.
        /// </summary>
        ReportPart GetReportPart(string partKey, string configId, ApplicationContext context);

        Task<ReportPart> GetReportPartAsync(string partKey, string configId, ApplicationContext context, CancellationToken cancellationToken);

        /// <summary>
        /// Both select by IExpression; one returns ReportParts, the other ReportDefinitions.
        /// </summary>
        ReportParts GetReportParts(ApplicationContext context, IExpression expression);

        ReportDefinitions GetReportPartDefinitions(ApplicationContext context, IExpression expression);

        /// <summary>
        /// Adds an orderBy string to the IExpression filter; here the context comes last, while
        /// LoadReportPrinter and DeleteReportPrinter take it first.
        /// </summary>
        ReportPrinters LoadReportPrinters(IExpression expression, string orderBy, ApplicationContext context);

        /// <summary>
        /// A single printer is identified by four values: a short mandantId, bericht, userName and
        /// computerName. DeleteReportPrinter takes the same four, while Create and Save take a
        /// whole ReportPrinter.
        /// </summary>
        ReportPrinter LoadReportPrinter(ApplicationContext context, short mandantId, string bericht, string userName, string computerName);

        ReportPrinter CreateReportPrinter(ReportPrinter reportPrinter, ApplicationContext context);

        ReportPrinter SaveReportPrinter(ReportPrinter reportPrinter, ApplicationContext context);

        /// <summary>
        /// Returns a bool rather than the removed printer.
        /// </summary>
        bool DeleteReportPrinter(ApplicationContext context, short mandantId, string bericht, string userName, string computerName);

        /// <summary>
        /// Parts and UserParts are both selected by IExpression and come back as separate
        /// collection types.
        /// </summary>
        Parts GetParts(ApplicationContext context, IExpression expression);

        UserParts GetUserParts(ApplicationContext context, IExpression expression);

        Part SavePart(Part metadata, ApplicationContext context);

        /// <summary>
        /// Needs key, PartType and configId together, the same trio that GetPart's typed overload
        /// uses to read a part.
        /// </summary>
        bool DeletePart(string partKey, Enumerations.PartType partType, string configId, ApplicationContext context);

        /// <summary>
        /// doAsync is a plain flag on a synchronous signature; the method still returns
        /// DataQueryResult directly, not a Task.
        /// </summary>
        DataQueryResult GetDataFromPart(string partKey, string dataSourceKey, AppConfigRequest requestParameter, bool doAsync, ApplicationContext context);

        /// <summary>
        /// Returns the same result type as GetDataFromPart but is addressed by data-source key
        /// alone, with no part key and no doAsync flag.
        /// </summary>
        DataQueryResult GetDataFromDataSource(string dataSourceKey, AppConfigRequest requestParams, ApplicationContext context);

        /// <summary>
        /// The data-reference members return a RowSet for an IExpression filter or a single Row for
        /// an itemKey; only the RowSet form has an async twin.
        /// </summary>
        RowSet GetDataFromDataReference(string dataReferenceKey, ApplicationContext context, IExpression expression);

        Task<RowSet> GetDataFromDataReferenceAsync(string dataReferenceKey, ApplicationContext context, IExpression expression, CancellationToken cancellationToken);

        Row GetDataItemFromDataReference(string dataReferenceKey, string itemKey, ApplicationContext context);

        /// <summary>
        /// Reads take the non-generic DataActionRequest and return DataContainer results, or a
        /// DataContainerSet for GetRecords. CreateRecord and UpdateRecord take
        /// DataActionRequest&lt;DataContainer&gt;, and DeleteRecord returns the non-generic
        /// DataActionResult.
        /// </summary>
        DataActionResult<DataContainer> GetRecord(DataActionRequest request, ApplicationContext context);

        Task<DataActionResult<DataContainer>> GetRecordAsync(DataActionRequest request, ApplicationContext context, CancellationToken cancellationToken);

        DataActionResult<DataContainer> GetRecordTemplate(DataActionRequest request, ApplicationContext context);

        Task<DataActionResult<DataContainer>> GetRecordTemplateAsync(DataActionRequest request, ApplicationContext context, CancellationToken cancellationToken);

        DataActionResult<DataContainerSet> GetRecords(DataActionRequest request, ApplicationContext context);

        DataActionResult<DataContainer> CreateRecord(DataActionRequest<DataContainer> request, ApplicationContext context);

        DataActionResult<DataContainer> UpdateRecord(DataActionRequest<DataContainer> request, ApplicationContext context);

        DataActionResult DeleteRecord(DataActionRequest request, ApplicationContext context);

        /// <summary>
        /// Returns the config id as a string, the same type that the configId parameters of the
        /// part getters take.
        /// </summary>
        string GetDrilldownConfigId(string partKey, string callerId, bool isInplace, ApplicationContext context);

        /// <summary>
        /// cancel and cancelMessage are ref, so C# requires the caller to assign them first, and
        /// the caller sees any value the implementation writes back; oldRecord and newRecord are
        /// passed alongside.
        /// </summary>
        NamedParameters CallMacroDLL(string dllName, string className, NamedParameters parameters, ApplicationContext context, ref bool cancel, ref string cancelMessage, DataContainer oldRecord, DataContainer newRecord);

        /// <summary>
        /// Uses the same ref cancel pair as CallMacroDLL but passes no old and new records.
        /// </summary>
        NamedParameters CallDataReference(string dllName, string className, NamedParameters parameters, ApplicationContext context, ref bool cancel, ref string cancelMessage);

        /// <summary>
        /// Here cancel and cancelMessage are out, so the implementation must assign both before
        /// returning, and the caller's earlier values are not passed in.
        /// </summary>
        FunctionSet CallDynamicMenu(ApplicationContext context, string dllName, string className, NamedParameters parameters, out bool cancel, out string cancelMessage);

        /// <summary>
        /// Async methods cannot declare out parameters, so this form returns only the FunctionSet
        /// and gives no cancel flag or message.
        /// </summary>
        Task<FunctionSet> CallDynamicMenuAsync(ApplicationContext context, string dllName, string className, NamedParameters parameters, CancellationToken cancellationToken);

        /// <summary>
        /// ExecuteDataService and CopyRecord share the DataServiceExecuteRequest and
        /// DataServiceExecuteResponse types.
        /// </summary>
        DataServiceExecuteResponse ExecuteDataService(DataServiceExecuteRequest request, ApplicationContext context);

        Task<DataServiceExecuteResponse> ExecuteDataServiceAsync(DataServiceExecuteRequest request, ApplicationContext context, CancellationToken cancellationToken);

        DataServiceExecuteResponse CopyRecord(DataServiceExecuteRequest request, ApplicationContext context);

        /// <summary>
        /// Export, host and control-center settings are each loaded by string key. The two Save
        /// methods return bool, and only control-center settings have an async loader with a
        /// CancellationToken.
        /// </summary>
        PrintAndExportSettings LoadExportSettings(string key, ApplicationContext context);

        bool SaveExportSettings(string key, PrintAndExportSettings settings, ApplicationContext context);

        DataContainer GetPermissions(string permissionName, string optionName, ApplicationContext context);

        HostSettings LoadHostSettings(string key, ApplicationContext context);

        bool SaveHostSettings(string key, HostSettings settings, ApplicationContext context);

        void ResetPreviewConfiguration(ApplicationContext context);

        ControlCenterSettings LoadControlCenterSettings(string key, ApplicationContext context);

        Task<ControlCenterSettings> LoadControlCenterSettingsAsync(string key, ApplicationContext context, CancellationToken cancellationToken);

        /// <summary>
        /// These configuration members name their ApplicationContext parameter appInfo. Single-item
        /// saves return the unit, and deletes return bool.
        /// </summary>
        ConfigurationUnits GetCustomConfigurationList(ApplicationContext appInfo);

        ConfigurationUnit GetCustomConfiguration(string key, ApplicationContext appInfo);

        bool DeleteCustomConfiguration(string key, ApplicationContext appInfo);

        ConfigurationUnit SaveCustomConfiguration(ConfigurationUnit unit, ApplicationContext appInfo);

        DataEditConfigurations GetDataEditConfigurationList(ApplicationContext appInfo);

        DataEditConfiguration GetDataEditConfiguration(string key, ApplicationContext appInfo);

        bool DeleteDataEditConfiguration(string key, ApplicationContext appInfo);

        /// <summary>
        /// Batch saves take the whole collection and return a dedicated response type instead of
        /// the saved collection.
        /// </summary>
        SaveConfigurationUnitsResponse SaveConfigurationUnits(ConfigurationUnits configurationUnits, ApplicationContext context);

        SaveDataEditConfigurationsResponse SaveDataEditConfigurations(DataEditConfigurations dataEditConfigurations, ApplicationContext context);

        DataEditConfiguration SaveDataEditConfiguration(DataEditConfiguration unit, ApplicationContext appInfo);

        /// <summary>
        /// Each DataClass operation takes its own In type and returns the matching Out type.
        /// </summary>
        DataClassExecuteOut DataClassExecute(DataClassExecuteIn inParams, ApplicationContext context);

        DataClassAutoCompleteOut DataClassAutoComplete(DataClassAutoCompleteIn inParams, ApplicationContext context);

        DataClassFormatMultiKontoOut DataClassFormatMultiKonto(DataClassFormatMultiKontoIn inParams, ApplicationContext context);

        DataClassDeleteFromCacheOut DataClassDeleteFromCache(DataClassDeleteFromCacheIn parameters, ApplicationContext context);

        ReportParameters GetReportParameters(ApplicationContext context);

        /// <summary>
        /// Gets a <see cref="Beleg"/>.
        /// </summary>
        /// <param name="key">An identifier of the <see cref="Beleg"/>.</param>
        /// <param name="erfassungsArt">An identifier of the erfassungsArt.</param>
        /// <param name="context">The <see cref="ApplicationContext"/> to be used.</param>
        /// <returns>The <see cref="Beleg"/>.</returns>
        Beleg LoadBeleg(string key, int erfassungsArt, ApplicationContext context);

        /// <summary>
        /// Creates a new <see cref="Beleg"/>.
        /// </summary>
        /// <param name="belegData">An instance of <see cref="Beleg"/>.</param>
        /// <param name="context">The <see cref="ApplicationContext"/> to be used.</param>
        /// <returns>The <see cref="Beleg"/> which is persisted in storage.</returns>
        Beleg CreateBeleg(Beleg belegData, ApplicationContext context);

        /// <summary>
        /// Update a <see cref="Beleg"/>.
        /// </summary>
        /// <param name="key">An identifier of the <see cref="Beleg"/>.</param>
        /// <param name="belegData">An instance of <see cref="Beleg"/>.</param>
        /// <param name="context">The <see cref="ApplicationContext"/> to be used.</param>
        /// <param name="rowVersion">The beleg formatted row version.</param>
        /// <returns>The <see cref="Beleg"/> which is persisted in storage.</returns>
        Beleg UpdateBeleg(string key, Beleg belegData, ApplicationContext context, string rowVersion);

        /// <summary>
        /// Deletes a <see cref="Beleg"/>.
        /// </summary>
        /// <param name="key">An identifier of the <see cref="Beleg"/>.</param>
        /// <param name="erfassungsArt">An identifier of the erfassungsArt.</param>
        /// <param name="context">The <see cref="ApplicationContext"/> to be used.</param>
        /// <returns>The deleted <see cref="Beleg"/>.</returns>
        Beleg DeleteBeleg(string key, int erfassungsArt, ApplicationContext context);

        /// <summary>
        /// Both take a request object and return a matching response type, unlike the Beleg
        /// members, which take keys and entities directly.
        /// </summary>
        UpdateBelegnachweiseResponse UpdateBelegnachweise(UpdateBelegnachweiseRequest request, ApplicationContext context);

        DataRecordCopyWithParentResponse DataRecordCopyWithParent(DataRecordCopyWithParentRequest request, ApplicationContext context);

        /// <summary>
        /// Performs a drag and drop operation in a tree.
        /// </summary>
        /// <param name="treeDragDropRequest">
        /// Encapsulated parameters that describe the tree drag and drop event.
        /// </param>
        /// <param name="context">
        /// The application context to be used.
        /// </param>
        /// <returns>
        /// A <see cref="TreeDragDropResponse"/> that contains the result of the operation.
        /// </returns>
        TreeDragDropResponse TreeDragDrop(TreeDragDropRequest treeDragDropRequest, ApplicationContext context);

        /// <summary>
        /// Recent lists are saved as ShortRecentLists, read one at a time by resource, name,
        /// data-class full name and filter values, and deleted in bulk; each of these has an async
        /// twin with a CancellationToken.
        /// </summary>
        SaveRecentListsResponse SaveRecentLists(ShortRecentLists lists, ApplicationContext context);

        Task<SaveRecentListsResponse> SaveRecentListsAsync(ShortRecentLists lists, ApplicationContext context, CancellationToken cancellationToken);

        GetRecentListResponse GetRecentList(string resource, string name, string dataClassFullname, string dataClassFilterValues, ApplicationContext context);

        Task<GetRecentListResponse> GetRecentListAsync(string resource, string name, string dataClassFullname, string dataClassFilterValues, ApplicationContext context, CancellationToken cancellationToken);

        DeleteRecentListResponse DeleteRecentLists(bool onlyForCurrentClient, ApplicationContext context);

        Task<DeleteRecentListResponse> DeleteRecentListsAsync(bool onlyForCurrentClient, ApplicationContext context, CancellationToken cancellationToken);
    }
}
