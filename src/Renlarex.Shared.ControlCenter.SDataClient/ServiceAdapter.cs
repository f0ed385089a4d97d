/*
 * Maps list, read, template, create, update, delete and service-operation calls onto the SData
 * client, and turns each reply into data, an exception or a DataActionResult. Each entry point
 * checks its arguments, picks a resource or service operation from the SDataContract, chains
 * headers, language, includes and key onto a request, sends it and checks the status. The
 * DataActionResult methods set Status first through a per-action Map...Status method and then fill
 * Data or Messages. Overloads that take a ResourceStoreItemIdentifier read ClientCore.Cache
 * entries whose ETag lets the server answer 304 from cached data.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Core.Data;
using Renlarex.Core.Diagnostics;
using Renlarex.Core.Logging;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.SData;
using Renlarex.Shared.SData.Client;
using Renlarex.Shared.SData.Expression;
using Renlarex.Shared.SData.Serialization;
using Renlarex.Shared.SData.Syndication;
using Renlarex.Shared.SData.Url;
using Renlarex.Shared.ServiceModel;
using Renlarex.Shared.Web;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    /// <summary>
    /// Maps list, read, template, create, update, delete and service-operation calls onto the SData
    /// client. The plain variants throw SDataClientDiagnosesException on any unexpected status. The
    /// DataActionResult variants instead report the outcome through Status and Messages.
    /// </summary>
    internal static partial class ServiceAdapter
    {
        #region GetList

        /// <summary>
        /// The default include list used by the ApplicationContext overloads, so lists, items and
        /// templates come back with their child collections.
        /// </summary>
        private static readonly string[] IncludeChildren = new[] { "$children" };

        /// <summary>
        /// Raw list query with caller-supplied headers. The result is the deserialized TSet exactly
        /// as the server sent it. No cache or ETag is involved, so a 304 is not treated as a cache
        /// hit here.
        /// </summary>
        public static TSet GetList<TSet>(SDataContract service, string resourceName, RequestHeaders customHeaders, string whereClause, string[] includes, string[] languages)
            where TSet : DataContainerSet, new()
        {
            // Both checks run before any request is built. An empty resourceName also throws
            // ArgumentNullException rather than ArgumentException, unlike the DataActionResult
            // methods further down.
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (string.IsNullOrEmpty(resourceName))
            {
                throw new ArgumentNullException("resourceName");
            }

            // The request is assembled step by step on the resource and sent only by the final
            // AsContainerResponse<TSet> call. The where clause, headers, languages and includes
            // are passed through unchanged.
            var sdataResource = service.Resource(resourceName);
            var response = sdataResource
                .Query()
                .Where(whereClause)
                .WithHeaders(customHeaders)
                .WithLanguage(languages.ToCommaSeparated())
                .Include(includes.ToCommaSeparated())
                .AsContainerResponse<TSet>();
            // Only 200 OK is accepted. A 204, 304 or any error status throws an exception built
            // from the response, so callers never receive an empty or stale set from this method.
            if (response.HttpStatusCode != System.Net.HttpStatusCode.OK)
            {
                throw SDataClientDiagnosesException.FromResponse(response);
            }

            return response.Data;
        }

        /// <summary>
        /// Asynchronous form of the header-taking GetList, with the same checks and the same
        /// 200-only rule. The ApplicationContext overloads of GetList and GetListAsync end up here
        /// with IncludeChildren as the includes.
        /// </summary>
        public static async Task<TSet> GetListAsync<TSet>(SDataContract service, string resourceName, RequestHeaders customHeaders, string whereClause, string[] includes, string[] languages, CancellationToken cancellationToken)
            where TSet : DataContainerSet, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (string.IsNullOrEmpty(resourceName))
            {
                throw new ArgumentNullException("resourceName");
            }

            var sdataResource = service.Resource(resourceName);
            // ConfigureAwait(false) lets the status check and return run without the caller's
            // synchronization context. The synchronous wrappers in this class block on their async
            // counterparts through TaskHelper.RunSync.
            var response = await sdataResource
                .Query()
                .Where(whereClause)
                .WithHeaders(customHeaders)
                .WithLanguage(languages.ToCommaSeparated())
                .Include(includes.ToCommaSeparated())
                .AsContainerResponseAsync<TSet>(cancellationToken)
                .ConfigureAwait(false);

            if (response.HttpStatusCode != System.Net.HttpStatusCode.OK)
            {
                throw SDataClientDiagnosesException.FromResponse(response);
            }

            return response.Data;
        }

        #endregion

        #region GetItem

        /// <summary>
        /// Passes CancellationToken.None, so a read started through this synchronous form cannot be
        /// cancelled.
        /// </summary>
        public static T GetItem<T>(SDataContract service, string resourceName, RequestHeaders customHeaders, string key, string[] includes, string[] languages)
            where T : DataContainer, new()
        {
            return TaskHelper.RunSync(() => GetItemAsync<T>(service, resourceName, customHeaders, key, includes, languages, CancellationToken.None));
        }

        /// <summary>
        /// Reads one item by key and copies the reply's ETag onto a Row result. Unlike PutItem, the
        /// key is not checked here, so a null or empty key reaches ByKey unchanged.
        /// </summary>
        public static async Task<T> GetItemAsync<T>(SDataContract service, string resourceName, RequestHeaders customHeaders, string key, string[] includes, string[] languages, CancellationToken cancellationToken)
            where T : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (string.IsNullOrEmpty(resourceName))
            {
                throw new ArgumentNullException("resourceName");
            }

            var sdataResource = service.Resource(resourceName);
            // Unlike the other calls, string.Join is used here, so a null languages or includes
            // array throws before any request is sent.
            var languagesString = string.Join(",", languages);
            // For example, string.Join(",", new[] { "de", "en" }) gives "de,en", and an empty
            // array gives an empty string, which is sent as the include value.
            var includesString = string.Join(",", includes);

            var response = await sdataResource
                .Read()
                .ByKey(key)
                .WithHeaders(customHeaders)
                .WithLanguage(languagesString)
                .Include(includesString)
                .AsContainerResponseAsync<T>(cancellationToken)
                .ConfigureAwait(false);

            // Only 200 OK is accepted for a read. Any other status throws with the server's
            // diagnoses.
            if (response.HttpStatusCode != System.Net.HttpStatusCode.OK)
            {
                throw SDataClientDiagnosesException.FromResponse(response);
            }

            var result = response.Data;

            // Only Row results store the ETag, so later PutItem calls can send it back as a
            // precondition.
            var row = result as Row;
            if (row != null)
            {
                // The ETag is copied even when it is empty or null, so the row's earlier stamp is
                // always replaced. MapData, in contrast, keeps the old stamp when the ETag is
                // blank.
                row.VersionStamp = response.ETag;
            }

            return result;
        }

        #endregion

        #region GetTemplate

        /// <summary>
        /// Synchronous only. It asks the resource for an empty template and sends no language.
        /// </summary>
        public static T GetTemplate<T>(SDataContract service, string resourceName, RequestHeaders customHeaders, string[] includes)
            where T : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (string.IsNullOrEmpty(resourceName))
            {
                throw new ArgumentNullException("resourceName");
            }

            var sdataResource = service.Resource(resourceName);
            // GetTemplateAsDataContainer receives null as its first argument, the joined includes
            // and the caller's headers, and returns the response whose status is checked next.
            var response = sdataResource
                .GetTemplateAsDataContainer<T>(null, includes.ToCommaSeparated(), customHeaders);
            // The template call counts only 201 Created as success; a 200 here throws.
            if (response.HttpStatusCode != System.Net.HttpStatusCode.Created)
            {
                throw SDataClientDiagnosesException.FromResponse(response);
            }

            return response.Data;
        }

        #endregion

        #region PostItem

        /// <summary>
        /// Creates an item with a raw status check. A 200 OK throws here, because only 201 and 204
        /// are accepted. The item itself is not null-checked before it is sent as the body.
        /// </summary>
        public static T PostItem<T>(SDataContract service, string resourceName, RequestHeaders customHeaders, T item, string[] languages)
            where T : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (string.IsNullOrEmpty(resourceName))
            {
                throw new ArgumentNullException("resourceName");
            }

            var sdataResource = service.Resource(resourceName);
            // The item is sent as the request body. Any ETag in the reply ends up on a Row result,
            // so a following PutItem with the returned object sends it as its precondition.
            var response = sdataResource
                .Create()
                .WithHeaders(customHeaders)
                .WithLanguage(languages.ToCommaSeparated())
                .AsContainerResponse(item, true);

            // Accepted 202 should not be the behaviour of the response.
            if (response.HttpStatusCode != System.Net.HttpStatusCode.Created &&
                response.HttpStatusCode != System.Net.HttpStatusCode.NoContent)
            {
                throw SDataClientDiagnosesException.FromResponse(response);
            }

            // On 204 the value returned is whatever response.Data holds for an empty reply.
            var result = response.Data;

            var row = result as Row;
            if (row != null)
            {
                // This is the same unconditional ETag copy as in GetItemAsync, so a blank ETag
                // also overwrites the stamp.
                row.VersionStamp = response.ETag;
            }

            return result;
        }

        #endregion

        #region PutItem

        /// <summary>
        /// Raw update by key with optimistic concurrency. The Row's VersionStamp, normally set by
        /// an earlier GetItem, PostItem or PutItem, goes out as the ETag precondition. For example,
        /// reading a row with ETag "A" and then calling PutItem sends "A"; if the server answers
        /// with ETag "B", the returned row carries "B".
        /// </summary>
        public static T PutItem<T>(SDataContract service, string resourceName, RequestHeaders customHeaders, T item, string key, string[] languages, bool withPartialPayload)
            where T : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (string.IsNullOrEmpty(resourceName))
            {
                throw new ArgumentNullException("resourceName");
            }

            // The key is required here, unlike the key for GetItem and the raw DeleteItem.
            if (string.IsNullOrEmpty(key))
            {
                throw new ArgumentNullException("key");
            }

            var sdataResource = service.Resource(resourceName);

            // Only Row items carry a version stamp; for other containers an empty ETag is passed,
            // so no version check can apply.
            var versionStamp = string.Empty;
            // A null item also yields a null row, so versionStamp stays empty and the null item is
            // still handed to AsContainerResponse.
            var row = item as Row;
            if (row != null)
            {
                versionStamp = row.VersionStamp;
            }

            // withPartialPayload comes straight from the caller. The ApplicationContext overload
            // passes false.
            var response = sdataResource
                .Update()
                .ByKey(key)
                .WithHeaders(customHeaders)
                .WithPartialPayload(withPartialPayload)
                .WithEtag(versionStamp)
                .WithLanguage(languages.ToCommaSeparated())
                .AsContainerResponse(item, true);

            // 200 and 204 count as success. On 204 response.Data may be null, and then no stamp is
            // copied and null is returned.
            if (response.HttpStatusCode != System.Net.HttpStatusCode.OK &&
                response.HttpStatusCode != System.Net.HttpStatusCode.NoContent)
            {
                throw SDataClientDiagnosesException.FromResponse(response);
            }

            var result = response.Data;

            var resultRow = result as Row;
            if (resultRow != null)
            {
                // The new ETag is copied onto the returned row, not onto the item that was passed
                // in, so callers that keep the old object keep the old stamp.
                resultRow.VersionStamp = response.ETag;
            }

            return result;
        }

        #endregion

        #region DeleteItem

        /// <summary>
        /// Raw delete by key. The key is not checked for empty here, and the deserialized body is
        /// discarded; only the success decision matters.
        /// </summary>
        public static bool DeleteItem(SDataContract service, string resourceName, RequestHeaders customHeaders, string key, string[] languages)
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (string.IsNullOrEmpty(resourceName))
            {
                throw new ArgumentNullException("resourceName");
            }

            var sdataResource = service.Resource(resourceName);
            // The reply is read as a plain DataContainer because only its status is used.
            var response = sdataResource
                .Delete()
                .ByKey(key)
                .WithHeaders(customHeaders)
                .WithLanguage(languages.ToCommaSeparated())
                .AsContainerResponse<DataContainer>();
            // IsSucceeded decides success, not a fixed status list; a failure throws instead of
            // returning false, so this method never returns false.
            if (response.IsSucceeded())
            {
                return true;
            }

            throw SDataClientDiagnosesException.FromResponse(response);
        }

        #endregion

        #region ExecuteServiceOperation

        /// <summary>
        /// These three overloads form a chain. The synchronous one runs the async one without a
        /// token, which in turn passes CancellationToken.None to the full method, so only the last
        /// overload can be cancelled.
        /// </summary>
        public static TOut ExecuteServiceOperation<TIn, TOut>(SDataContract service, string operationName, TIn requestParameter, RequestHeaders customHeaders, string[] languages)
            where TIn : DataContainer, new()
            where TOut : DataContainer, new()
        {
            return TaskHelper.RunSync(() => ExecuteServiceOperationAsync<TIn, TOut>(service, operationName, requestParameter, customHeaders, languages));
        }

        public static Task<TOut> ExecuteServiceOperationAsync<TIn, TOut>(SDataContract service, string operationName, TIn requestParameter, RequestHeaders customHeaders, string[] languages)
            where TIn : DataContainer, new()
            where TOut : DataContainer, new()
        {
            return ExecuteServiceOperationAsync<TIn, TOut>(service, operationName, requestParameter, customHeaders, languages, CancellationToken.None);
        }

        /// <summary>
        /// Runs a named service operation with requestParameter as the body and returns the reply
        /// read as TOut. Unlike resource calls, it resolves ServiceOperation rather than Resource,
        /// and it sends no includes.
        /// </summary>
        public static async Task<TOut> ExecuteServiceOperationAsync<TIn, TOut>(SDataContract service, string operationName, TIn requestParameter, RequestHeaders customHeaders, string[] languages, CancellationToken cancellationToken)
            where TIn : DataContainer, new()
            where TOut : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (string.IsNullOrEmpty(operationName))
            {
                throw new ArgumentNullException("operationName");
            }

            var serviceOperation = service.ServiceOperation(operationName);
            // Headers and languages are added the same way as for resource calls. The cancellation
            // token reaches only the sending call.
            var response = await serviceOperation
                .Execute()
                .WithHeaders(customHeaders)
                .WithLanguage(languages.ToCommaSeparated())
                .AsContainerResponseAsync<TIn, TOut>(requestParameter, true, cancellationToken)
                .ConfigureAwait(false);
            // Service operations are checked by SData status code, not HTTP status, and accept 200
            // and 201. The asynchronous-execution variants accept 200 and 202.
            if (response.SDataStatusCode != 200 && response.SDataStatusCode != 201)
            {
                throw SDataClientDiagnosesException.FromResponse(response);
            }

            // response.Data is returned as is. On a 201 reply with no body this is whatever the
            // client deserialized for the empty reply.
            return response.Data;
        }

        /// <summary>
        /// Blocks on the asynchronous-execution variant. No cancellation token exists anywhere in
        /// this chain.
        /// </summary>
        public static TOut ExecuteAsyncServiceOperation<TIn, TOut>(SDataContract service, string operationName, TIn requestParameter, RequestHeaders customHeaders, string[] languages, string correlationId, string trackingId, MediaType mediaType)
            where TIn : DataContainer, new()
            where TOut : DataContainer, new()
        {
            return TaskHelper.RunSync(() => ExecuteAsyncServiceOperationAsync<TIn, TOut>(service, operationName, requestParameter, customHeaders, languages, correlationId, trackingId, mediaType));
        }

        /// <summary>
        /// Starts a service operation for asynchronous execution, correlated by correlationId and
        /// tracked by trackingId. The reply is read through the non-generic response and converted
        /// to TOut only after the status check.
        /// </summary>
        public static async Task<TOut> ExecuteAsyncServiceOperationAsync<TIn, TOut>(SDataContract service, string operationName, TIn requestParameter, RequestHeaders customHeaders, string[] languages, string correlationId, string trackingId, MediaType mediaType)
            where TIn : DataContainer, new()
            where TOut : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (string.IsNullOrEmpty(operationName))
            {
                throw new ArgumentNullException("operationName");
            }

            var serviceOperation = service.ServiceOperation(operationName);
            // A new, empty QueryParameters is created for each call, so no where clause, include
            // or language query value is sent on this path.
            var queryParameters = new QueryParameters();
            var response = await serviceOperation
                .ExecuteAsyncAsDataContainerAsync(correlationId, queryParameters, customHeaders, true, requestParameter, trackingId, mediaType)
                .ConfigureAwait(false);
            // The tracking and asynchronous-execution calls accept 202 Accepted because the
            // operation may still be running on the server.
            if (response.SDataStatusCode != 200 && response.SDataStatusCode != 202)
            {
                throw SDataClientDiagnosesException.FromResponse(response);
            }

            // ToGenericResponse<TOut> reinterprets the response for the requested output type. A
            // 202 reply, which the check above accepts, is returned the same way as a 200.
            return response.ToGenericResponse<TOut>().Data;
        }

        /// <summary>
        /// Synchronous form of DeleteTrackingAsync through TaskHelper.RunSync.
        /// </summary>
        public static TOut DeleteTracking<TOut>(
            SDataContract service, string operationName, string correlationId, string location, RequestHeaders customHeaders, MediaType[] mediaTypes)
            where TOut : DataContainer, new()
        {
            return TaskHelper.RunSync(() => DeleteTrackingAsync<TOut>(service, operationName, correlationId, location, customHeaders, mediaTypes));
        }

        /// <summary>
        /// Deletes the tracking entry of an asynchronously executed operation, identified by
        /// correlationId and location. It uses the same 200/202 rule and TOut conversion as
        /// ExecuteAsyncServiceOperationAsync.
        /// </summary>
        public static async Task<TOut> DeleteTrackingAsync<TOut>(SDataContract service, string operationName, string correlationId, string location, RequestHeaders customHeaders, MediaType[] mediaTypes)
            where TOut : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (string.IsNullOrEmpty(operationName))
            {
                throw new ArgumentNullException("operationName");
            }

            var serviceOperation = service.ServiceOperation(operationName);
            // mediaTypes, correlationId, location and the headers are forwarded unchanged. No
            // language or include is sent.
            var response = await serviceOperation
                .DeleteTrackingAsync(mediaTypes, correlationId, location, customHeaders)
                .ConfigureAwait(false);
            if (response.SDataStatusCode != 200 && response.SDataStatusCode != 202)
            {
                throw SDataClientDiagnosesException.FromResponse(response);
            }

            return response.ToGenericResponse<TOut>().Data;
        }

        #endregion

        #region DataService

        /// <summary>
        /// Synchronous wrapper that passes CancellationToken.None to the asynchronous data-service
        /// call.
        /// </summary>
        public static DataServiceExecuteResponse ExecuteDataService(SDataContract service, string operationName, DataServiceExecuteRequest requestParameter, RequestHeaders customHeaders, string[] languages)
        {
            return TaskHelper.RunSync(() => ExecuteDataServiceAsync(service, operationName, requestParameter, customHeaders, languages, CancellationToken.None));
        }

        /// <summary>
        /// Runs a data-service operation and fills Status and Messages on the returned
        /// DataServiceExecuteResponse. Unlike service and operationName, requestParameter and
        /// customHeaders are used without a null check.
        /// </summary>
        public static async Task<DataServiceExecuteResponse> ExecuteDataServiceAsync(SDataContract service, string operationName, DataServiceExecuteRequest requestParameter, RequestHeaders customHeaders, string[] languages, CancellationToken cancellationToken)
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (string.IsNullOrEmpty(operationName))
            {
                throw new ArgumentNullException("operationName");
            }

            var serviceOperation = service.ServiceOperation(operationName);
            // This adds the Prefer header to the caller's RequestHeaders instance, so the header
            // stays on that object after the call.
            if (requestParameter.IgnoreWarnings)
            {
                var preferHeader = new PreferHttpHeader()
                {
                    IsLenientHandling = true
                };
                // Only the lenient flag is set, so the header carries no return preference.
                // ApplyHeaders, in contrast, also sets one.
                customHeaders.AddItem("Prefer", preferHeader.ToString());
            }

            var response = await serviceOperation
                .Execute()
                .WithHeaders(customHeaders)
                .WithLanguage(languages.ToCommaSeparated())
                .AsContainerResponseAsync<DataServiceExecuteRequest, DataServiceExecuteResponse>(requestParameter, true, cancellationToken)
                .ConfigureAwait(false);
            // Both 200 and 202 count as success. Diagnoses in the payload become messages, and an
            // X-SAGE-Status header, cast to DataActionResultStatus, sets the status.
            if (response.SDataStatusCode != 200 && response.SDataStatusCode != 202)
            {
                throw SDataClientDiagnosesException.FromResponse(response);
            }

            // The status check comes first, so by this point the reply is 200 or 202.
            var responseParameter = response.Data;
            // When the service returns no body, null is returned and no status or messages are
            // set.
            if (responseParameter == null)
            {
                return null;
            }

            // Diagnoses are read from the response payload, not from an exception. A non-empty set
            // replaces Messages, while null or empty leaves the Messages value the response
            // arrived with.
            var diagnoses = responseParameter.GetSDataDiagnoses();
            if (diagnoses != null)
            {
                if (diagnoses.Items.Count > 0)
                {
                    responseParameter.Messages = diagnoses.ToMessages();
                }
            }

            var statusCode = response.Headers["X-SAGE-Status"];
            if (!string.IsNullOrWhiteSpace(statusCode))
            {
                // Parse reads the header text, and its numeric Status is cast directly to
                // DataActionResultStatus. When the header is absent, Status keeps whatever the
                // deserialized response already held.
                responseParameter.Status = (DataActionResultStatus)SpecificStateHttpHeader.Parse(statusCode).Status;
            }

            return responseParameter;
        }
        #endregion

        #region Query

        /// <summary>
        /// Unlike the raw GetList, this catches diagnosis exceptions and returns them as a result.
        /// The status comes first from X-SAGE-Status, then from the HTTP code.
        /// </summary>
        public static DataActionResult<TSet> Query<TSet>(SDataContract service, DataActionRequest request, ApplicationContext context)
            where TSet : DataContainerSet, new()
        {
            // Argument errors are thrown, not returned as a result; only
            // SDataClientDiagnosesException from the request itself is caught below.
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (request == null)
            {
                throw new ArgumentNullException("request");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            if (string.IsNullOrEmpty(request.ResourceName))
            {
                // The string here is used as the exception message, not as a parameter name, since
                // this is the single-argument ArgumentException constructor.
                throw new ArgumentException("resourceName");
            }

            // The request-specific headers added below go onto this collection. Later steps reuse
            // it through WithHeaders.
            var customHeaders = context.GetCustomHeaders();

            // The optional X-SAGE-Message header is added only for a non-blank message.
            if (!string.IsNullOrWhiteSpace(request.Message))
            {
                var messageHeader = new MessageHttpHeader
                {
                    Message = request.Message
                };
                customHeaders.AddItem("X-SAGE-Message", messageHeader.ToString());
            }

            var sdataResource = service.Resource(request.ResourceName);

            // request.Where is an expression. The visitor turns it into the SData query string
            // passed to Where below.
            var expandedQueryString = SDataQueryStringExpressionVisitor.GetSDataQueryString(request.Where);
            // Request and context includes are joined through a HashSet, so duplicates are sent
            // once. A null request.Includes throws, while a null context.Includes is treated as
            // empty.
            var summerizedIncludes = new HashSet<string>(request.Includes);
            foreach (var context_Include in context.Includes ?? new string[0])
            {
                summerizedIncludes.Add(context_Include);
            }
            var summerizedIncludesString = summerizedIncludes.ToCommaSeparated();
            // The result starts empty. MapQueryStatus sets Status, and then either MapDataSet or
            // MapErrors fills the rest.
            var result = new DataActionResult<TSet>();
            try
            {
                var response = sdataResource
                    .Query()
                    .Where(expandedQueryString)
                    .OrderBy(request.Orderby)
                    .WithHeaders(customHeaders)
                    .WithLanguage(context.Languages.ToCommaSeparated())
                    .Include(summerizedIncludesString)
                    .AsContainerResponse<TSet>();

                // Status is mapped before data or errors, so the branches below can test it. For a
                // 409 or 400 without the status header, MapDefaultStatus therefore sees only the
                // initial Messages of this new result.
                MapQueryStatus(response, result);

                // Data is mapped only on Succeeded; any other non-success status maps errors
                // instead. NotModified is neither, so it gets no data.
                if (result.Status == DataActionResultStatus.Success)
                {
                    // MapDataSet copies the set and any payload diagnoses. No version stamp is
                    // involved for sets.
                    MapDataSet(result, response);
                }
                else if (result.Success == false)
                {
                    MapErrors(result, response);
                }
            }
            catch (SDataClientDiagnosesException ex)
            {
                // ex.Response is the failed reply carried by the exception. Its status is mapped
                // exactly like a returned reply, and then its diagnoses replace Messages.
                MapQueryStatus(ex.Response, result);
                MapErrors(result, ex);
            }

            return result;
        }

        private static void MapQueryStatus(ISDataResponse response, DataActionResult result)
        {
            // A non-blank X-SAGE-Status header always wins over the HTTP status code. Its parsed
            // numeric status is cast straight to DataActionResultStatus, so both enums must keep
            // the same values.
            var statusCode = response.Headers["X-SAGE-Status"];
            if (string.IsNullOrWhiteSpace(statusCode))
            {
                MapDefaultStatus(response, result);
                return;
            }

            result.Status = (DataActionResultStatus)SpecificStateHttpHeader.Parse(statusCode).Status;
        }

        #endregion

        #region Read

        /// <summary>
        /// Synchronous form of ReadAsync with CancellationToken.None.
        /// </summary>
        public static DataActionResult<T> Read<T>(SDataContract service, DataActionRequest request, ApplicationContext context)
            where T : DataContainer, new()
        {
            return TaskHelper.RunSync(() => ReadAsync<T>(service, request, context, CancellationToken.None));
        }

        /// <summary>
        /// Reads one item by request.Key into a DataActionResult. It differs from the raw
        /// GetItemAsync in that status comes from MapReadStatus, diagnoses become messages, and
        /// MapData only overwrites the version stamp when the ETag is non-blank.
        /// </summary>
        public static async Task<DataActionResult<T>> ReadAsync<T>(SDataContract service, DataActionRequest request, ApplicationContext context, CancellationToken cancellationToken)
            where T : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (request == null)
            {
                throw new ArgumentNullException("request");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            if (string.IsNullOrEmpty(request.ResourceName))
            {
                throw new ArgumentException("resourceName");
            }

            var customHeaders = context.GetCustomHeaders();

            // An optional message from the request travels to the server in its own header, added
            // only when it is non-blank.
            if (!string.IsNullOrWhiteSpace(request.Message))
            {
                var messageHeader = new MessageHttpHeader
                {
                    Message = request.Message
                };
                customHeaders.AddItem("X-SAGE-Message", messageHeader.ToString());
            }

            var sdataResource = service.Resource(request.ResourceName);
            // As in Query, request includes and context includes are merged into one HashSet. A
            // null request.Includes makes the HashSet constructor throw ArgumentNullException.
            var summerizedIncludes = new HashSet<string>(request.Includes);
            foreach (var context_Include in context.Includes ?? new string[0])
            {
                summerizedIncludes.Add(context_Include);
            }
            var summerizedIncludesString = summerizedIncludes.ToCommaSeparated();
            var result = new DataActionResult<T>();
            try
            {
                // request.Key is not validated here, unlike in Update and Delete, so an empty key
                // is passed to ByKey as is.
                var response = await sdataResource
                    .Read()
                    .ByKey(request.Key)
                    .WithHeaders(customHeaders)
                    .WithLanguage(context.Languages.ToCommaSeparated())
                    .Include(summerizedIncludesString)
                    .AsContainerResponseAsync<T>(cancellationToken)
                    .ConfigureAwait(false);

                MapReadStatus(response, result);

                if (result.Status == DataActionResultStatus.Success)
                {
                    // MapData puts the item on the result and copies a non-blank ETag onto its
                    // VersionStamp, ready for a later Update.
                    MapData(result, response);
                }
                else if (result.Success == false)
                {
                    MapErrors(result, response);
                }
            }
            catch (SDataClientDiagnosesException ex)
            {
                MapReadStatus(ex.Response, result);
                MapErrors(result, ex);
            }

            return result;
        }

        /// <summary>
        /// Same mapping as MapQueryStatus, a non-blank status header first and otherwise
        /// MapDefaultStatus.
        /// </summary>
        private static void MapReadStatus(ISDataResponse response, DataActionResult result)
        {
            var statusCode = response.Headers["X-SAGE-Status"];
            if (string.IsNullOrWhiteSpace(statusCode))
            {
                MapDefaultStatus(response, result);
                return;
            }

            result.Status = (DataActionResultStatus)SpecificStateHttpHeader.Parse(statusCode).Status;
        }

        #endregion

        #region Template

        /// <summary>
        /// Synchronous form of TemplateAsync.
        /// </summary>
        public static DataActionResult<T> Template<T>(SDataContract service, DataActionRequest request, ApplicationContext context)
            where T : DataContainer, new()
        {
            return TaskHelper.RunSync(() => TemplateAsync<T>(service, request, context, CancellationToken.None));
        }

        /// <summary>
        /// Requests a new-item template through the Template builder and returns it in a
        /// DataActionResult. Status, data and error mapping follow the same sequence as ReadAsync.
        /// </summary>
        public static async Task<DataActionResult<T>> TemplateAsync<T>(SDataContract service, DataActionRequest request, ApplicationContext context, CancellationToken cancellationToken)
            where T : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (request == null)
            {
                throw new ArgumentNullException("request");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            if (string.IsNullOrEmpty(request.ResourceName))
            {
                throw new ArgumentException("resourceName");
            }

            var customHeaders = context.GetCustomHeaders();

            if (!string.IsNullOrWhiteSpace(request.Message))
            {
                var messageHeader = new MessageHttpHeader
                {
                    Message = request.Message
                };
                customHeaders.AddItem("X-SAGE-Message", messageHeader.ToString());
            }

            var sdataResource = service.Resource(request.ResourceName);
            var summerizedIncludes = new HashSet<string>(request.Includes);
            foreach (var context_Include in context.Includes ?? new string[0])
            {
                summerizedIncludes.Add(context_Include);
            }
            var summerizedIncludesString = summerizedIncludes.ToCommaSeparated();
            var result = new DataActionResult<T>();
            try
            {
                // Include is called twice, first with the context includes and then with the
                // merged set, which already holds them.
                var response = await sdataResource
                    .Template()
                    .Include(context.Includes.ToCommaSeparated())
                    .WithHeaders(customHeaders)
                    .WithLanguage(context.Languages.ToCommaSeparated())
                    .Include(summerizedIncludesString)
                    .AsContainerResponseAsync<T>(cancellationToken)
                    .ConfigureAwait(false);

                // Status mapping runs before the data or error mapping below.
                MapTemplateStatus(response, result);

                if (result.Status == DataActionResultStatus.Success)
                {
                    MapData(result, response);
                }
                else if (result.Success == false)
                {
                    MapErrors(result, response);
                }
            }
            catch (SDataClientDiagnosesException ex)
            {
                MapTemplateStatus(ex.Response, result);
                MapErrors(result, ex);
            }

            return result;
        }

        /// <summary>
        /// Same mapping as MapQueryStatus. No template-specific codes are handled.
        /// </summary>
        private static void MapTemplateStatus(ISDataResponse response, DataActionResult result)
        {
            var statusCode = response.Headers["X-SAGE-Status"];
            if (string.IsNullOrWhiteSpace(statusCode))
            {
                MapDefaultStatus(response, result);
                return;
            }

            result.Status = (DataActionResultStatus)SpecificStateHttpHeader.Parse(statusCode).Status;
        }

        #endregion

        #region Create

        /// <summary>
        /// Creates request.Data on the resource and reports the outcome in a DataActionResult. It
        /// is synchronous only, and request.Data is not null-checked before it is sent.
        /// </summary>
        public static DataActionResult<T> Create<T>(SDataContract service, DataActionRequest<T> request, ApplicationContext context)
            where T : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (request == null)
            {
                throw new ArgumentNullException("request");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            if (string.IsNullOrEmpty(request.ResourceName))
            {
                throw new ArgumentException("resourceName");
            }

            var customHeaders = context.GetCustomHeaders();

            // ApplyHeaders puts the Prefer and message headers onto customHeaders before they are
            // chained into the request below.
            ApplyHeaders(request, customHeaders);
            var sdataResource = service.Resource(request.ResourceName);
            var result = new DataActionResult<T>();
            try
            {
                var response = sdataResource
                    .Create()
                    .WithHeaders(customHeaders)
                    .WithLanguage(context.Languages.ToCommaSeparated())
                    .AsContainerResponse(request.Data, true);

                MapCreateStatus(response, result);

                // With a Minimal return preference the server may send no body. MapData then sets
                // Data to null and maps no messages.
                if (result.Status == DataActionResultStatus.Success)
                {
                    MapData(result, response);
                }
                else if (result.Success == false)
                {
                    MapErrors(result, response);
                }
            }
            catch (SDataClientDiagnosesException ex)
            {
                MapCreateStatus(ex.Response, result);
                MapErrors(result, ex);
            }

            return result;
        }

        /// <summary>
        /// Same mapping as MapQueryStatus. A 201 or 204 without the status header becomes Success
        /// through MapDefaultStatus.
        /// </summary>
        private static void MapCreateStatus(ISDataResponse response, DataActionResult result)
        {
            var statusCode = response.Headers["X-SAGE-Status"];
            if (string.IsNullOrWhiteSpace(statusCode))
            {
                MapDefaultStatus(response, result);
                return;
            }

            result.Status = (DataActionResultStatus)SpecificStateHttpHeader.Parse(statusCode).Status;
        }

        #endregion

        #region Update

        /// <summary>
        /// Updates request.Data under request.Key, sending its VersionStamp as the ETag
        /// precondition. Whether the payload is partial comes from request.HasPartialPayload.
        /// </summary>
        public static DataActionResult<T> Update<T>(SDataContract service, DataActionRequest<T> request, ApplicationContext context, bool withPartialPayload)
            where T : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (request == null)
            {
                throw new ArgumentNullException("request");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            if (string.IsNullOrEmpty(request.ResourceName))
            {
                throw new ArgumentException("resourceName");
            }

            if (string.IsNullOrEmpty(request.Key))
            {
                throw new ArgumentException("key");
            }

            // Data is checked here because request.Data.VersionStamp is read while the request is
            // built. A null Data would fail there instead.
            if (request.Data == null)
            {
                throw new ArgumentException("data");
            }

            var customHeaders = context.GetCustomHeaders();

            ApplyHeaders(request, customHeaders);
            var sdataResource = service.Resource(request.ResourceName);
            var result = new DataActionResult<T>();
            try
            {
                var response = sdataResource
                    .Update()
                    .ByKey(request.Key)
                    .WithPartialPayload(request.HasPartialPayload)
                    .WithHeaders(customHeaders)
                    .WithEtag(request.Data.VersionStamp)
                    .WithLanguage(context.Languages.ToCommaSeparated())
                    .AsContainerResponse(request.Data, true);

                MapUpdateStatus(response, result);

                // ConcurrencyError is handled like success here, so on a version conflict the server's
                // returned data, if any, is still put on the result and replaces nothing else.
                if (result.Status == DataActionResultStatus.ConcurrencyError || result.Status == DataActionResultStatus.Success)
                {
                    MapData(result, response);
                }
                else if (result.Success == false)
                {
                    MapErrors(result, response);
                }
            }
            catch (SDataClientDiagnosesException ex)
            {
                // A 412 that arrives as an exception is mapped here to ConcurrencyError. Because
                // this is the catch path, it then receives messages but no data.
                MapUpdateStatus(ex.Response, result);
                MapErrors(result, ex);
            }

            return result;
        }

        /// <summary>
        /// In update, 412 Precondition Failed, meaning the ETag did not match, is reported as
        /// NotPossible. MapDefaultStatus gives the same result, so this case sets the status
        /// directly.
        /// </summary>
        private static void MapUpdateStatus(ISDataResponse response, DataActionResult result)
        {
            var statusCode = response.Headers["X-SAGE-Status"];
            if (string.IsNullOrWhiteSpace(statusCode))
            {
                // A 412 reply maps to ConcurrencyError, the same status MapDefaultStatus would
                // give. Every other code falls through to the default mapping.
                switch (response.HttpStatusCode)
                {
                    case System.Net.HttpStatusCode.PreconditionFailed:
                        result.Status = DataActionResultStatus.ConcurrencyError;
                        return;

                    default:
                        MapDefaultStatus(response, result);
                        return;
                }
            }

            result.Status = (DataActionResultStatus)SpecificStateHttpHeader.Parse(statusCode).Status;
        }

        #endregion

        #region Delete

        /// <summary>
        /// Deletes the item under request.Key. It returns a non-generic DataActionResult, since
        /// there is no data to carry.
        /// </summary>
        public static DataActionResult Delete(SDataContract service, DataActionRequest request, ApplicationContext context)
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (request == null)
            {
                throw new ArgumentNullException("request");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            if (string.IsNullOrEmpty(request.ResourceName))
            {
                throw new ArgumentException("resourceName");
            }

            if (string.IsNullOrEmpty(request.Key))
            {
                throw new ArgumentException("key");
            }

            var customHeaders = context.GetCustomHeaders();

            // The message header is added directly here, because ApplyHeaders works only on the
            // generic DataActionRequest<T>.
            if (!string.IsNullOrWhiteSpace(request.Message))
            {
                var messageHeader = new MessageHttpHeader
                {
                    Message = request.Message
                };
                customHeaders.AddItem("X-SAGE-Message", messageHeader.ToString());
            }

            // IgnoreWarnings adds a lenient Prefer header, so the server may delete despite
            // warnings.
            if (request.IgnoreWarnings)
            {
                var preferHeader = new PreferHttpHeader
                {
                    IsLenientHandling = request.IgnoreWarnings
                };
                customHeaders.AddItem("Prefer", preferHeader.ToString());
            }

            var sdataResource = service.Resource(request.ResourceName);
            // The result has no Data. Only Status and Messages are filled.
            var result = new DataActionResult();
            try
            {
                var response = sdataResource
                    .Delete()
                    .ByKey(request.Key)
                    .WithHeaders(customHeaders)
                    .WithLanguage(context.Languages.ToCommaSeparated())
                    .AsContainerResponse<DataContainer>();
                // The Data of the reply is discarded; only its status and, on failure, its
                // diagnoses are used.
                MapDeleteStatus(response, result);

                // Errors are mapped for every outcome except Succeeded and NotFound, so a missing
                // record on delete gives no messages.
                if (result.Status != DataActionResultStatus.Success && result.Status != DataActionResultStatus.NotFound)
                {
                    MapErrors(result, response);
                }
            }
            catch (SDataClientDiagnosesException ex)
            {
                // A 404 or 410 reaching this catch still gets its messages mapped, unlike the same
                // status returned normally.
                MapDeleteStatus(ex.Response, result);
                MapErrors(result, ex);
            }

            return result;
        }

        /// <summary>
        /// In delete, 404 and 410 Gone both map to NotFound, and NotFound is not treated as an
        /// error in Delete.
        /// </summary>
        private static void MapDeleteStatus(ISDataResponse response, DataActionResult result)
        {
            var statusCode = response.Headers["X-SAGE-Status"];
            if (string.IsNullOrWhiteSpace(statusCode))
            {
                // Without the status header, for example, a 404 becomes NotFound here, while
                // MapDefaultStatus would turn it into ServerError. A 204 still becomes Success
                // through the default branch.
                switch (response.HttpStatusCode)
                {
                    case System.Net.HttpStatusCode.OK:
                        result.Status = DataActionResultStatus.Success;
                        return;

                    case System.Net.HttpStatusCode.NotFound:
                    case System.Net.HttpStatusCode.Gone:
                        result.Status = DataActionResultStatus.NotFound;
                        return;

                    default:
                        MapDefaultStatus(response, result);
                        return;
                }
            }

            result.Status = (DataActionResultStatus)SpecificStateHttpHeader.Parse(statusCode).Status;
        }

        #endregion

        #region Mapping

        /// <summary>
        /// The ETag overwrites VersionStamp only when it is non-blank, so a reply with no ETag
        /// keeps whatever stamp came in the payload. That stamp is then sent back as the
        /// precondition on the next update.
        /// </summary>
        private static void MapData<T>(DataActionResult<T> result, ISDataResponse<T> response)
            where T : DataContainer, new()
        {
            // Data is assigned before the null check, so a null body still clears any earlier Data
            // on the result.
            result.Data = response.Data;
            // A null body returns here, so neither the stamp nor the messages are touched.
            if (response.Data == null)
            {
                return;
            }

            if (!string.IsNullOrWhiteSpace(response.ETag))
            {
                result.Data.VersionStamp = response.ETag;
            }

            var diagnoses = response.Data.GetSDataDiagnoses();
            if (diagnoses == null)
            {
                return;
            }

            // Messages are replaced only when at least one diagnosis exists, so an empty diagnosis
            // list leaves the earlier messages in place.
            if (diagnoses.Items.Count > 0)
            {
                result.Messages = diagnoses.ToMessages();
            }
        }

        /// <summary>
        /// Set counterpart of MapData. It has the same data-then-diagnoses order, but no ETag
        /// handling, since a set carries no single version stamp.
        /// </summary>
        private static void MapDataSet<T>(DataActionResult<T> result, ISDataResponse<T> response)
            where T : DataContainerSet, new()
        {
            result.Data = response.Data;
            if (response.Data == null)
            {
                return;
            }

            var diagnoses = response.Data.GetSDataDiagnoses();
            if (diagnoses == null)
            {
                return;
            }

            // As in MapData, an empty diagnosis list leaves earlier messages in place.
            if (diagnoses.Items.Count > 0)
            {
                result.Messages = diagnoses.ToMessages();
            }
        }

        /// <summary>
        /// Turns a plain HTTP status into a DataActionResultStatus when the server sends no
        /// X-SAGE-Status header. 200, 201 and 204 all count as success, and any code not listed
        /// becomes Failed.
        /// </summary>
        private static void MapDefaultStatus(ISDataResponse response, DataActionResult result)
        {
            // Example: 202 Accepted, 404 Not Found and 500 all reach the default branch and become
            // ServerError, since only the codes listed here get their own status.
            switch (response.HttpStatusCode)
            {
                case System.Net.HttpStatusCode.OK:
                case System.Net.HttpStatusCode.Created:
                case System.Net.HttpStatusCode.NoContent:
                    result.Status = DataActionResultStatus.Success;
                    break;

                // A 304 reply maps to the NotModfied status, which is neither Success nor routed
                // to data mapping in the callers above.
                case System.Net.HttpStatusCode.NotModified:
                    result.Status = DataActionResultStatus.NotModfied;
                    break;

                case System.Net.HttpStatusCode.Forbidden:
                    result.Status = DataActionResultStatus.Forbidden;
                    break;

                case System.Net.HttpStatusCode.Unauthorized:
                    // 401 Unauthorized and 403 Forbidden each have their own status.
                    result.Status = DataActionResultStatus.Unauthorized;
                    break;

                case System.Net.HttpStatusCode.Conflict:
                    // Conflict and BadRequest are refined by message codes already on the result,
                    // so MapErrors must have filled Messages before this runs. On the first status
                    // mapping Messages still holds whatever the new result started with.
                    if (result.Messages.Exists(item => item.MessageCode == DataActionResult.CodeForPrimaryKeyViolation))
                    {
                        result.Status = DataActionResultStatus.PrimaryKeyViolation;
                        break;
                    }
                    result.Status = DataActionResultStatus.Conflict;
                    break;

                case System.Net.HttpStatusCode.BadRequest:
                    // Truncation is checked before validation, so a response that carries both
                    // codes is reported as FieldTruncated.
                    if (result.Messages.Exists(item => item.MessageCode == DataActionResult.CodeForFieldTruncated))
                    {
                        result.Status = DataActionResultStatus.FieldTruncated;
                        break;
                    }
                    if (result.Messages.Exists(item => item.MessageCode == DataActionResult.CodeForValidationFailed))
                    {
                        result.Status = DataActionResultStatus.ValidationFailed;
                        break;
                    }
                    result.Status = DataActionResultStatus.BadRequest;
                    break;

                // A 412 without the status header always ends as ConcurrencyError, whichever
                // action method called this.
                case System.Net.HttpStatusCode.PreconditionFailed:
                    result.Status = DataActionResultStatus.ConcurrencyError;
                    break;

                default:
                    result.Status = DataActionResultStatus.ServerError;
                    break;
            }
        }

        /// <summary>
        /// This builds an exception object from the response only to reuse its diagnosis parsing;
        /// nothing is thrown.
        /// </summary>
        private static void MapErrors(DataActionResult result, ISDataResponse response)
        {
            // Lets a returned, unsuccessful reply share the diagnosis handling of a thrown one.
            MapErrors(result, SDataClientDiagnosesException.FromResponse(response));
        }

        /// <summary>
        /// Exceptions without diagnoses leave Messages unchanged; the status set before this call
        /// is kept in either case.
        /// </summary>
        private static void MapErrors(DataActionResult result, SDataClientDiagnosesException ex)
        {
            if (ex.Diagnoses == null)
            {
                return;
            }

            // The messages are replaced, not appended, so any messages mapped earlier on the
            // result are lost.
            result.Messages = ex.Diagnoses.ToMessages();
        }

        /// <summary>
        /// No Prefer header is added when there is neither a payload preference nor a request to
        /// ignore warnings. In that case the X-SAGE-Message header below is skipped too, so a
        /// message alone is not sent on create or update.
        /// </summary>
        private static void ApplyHeaders<T>(DataActionRequest<T> request, RequestHeaders headers)
            where T : DataContainer, new()
        {
            // Example: PayloadPreference NoPayload with IgnoreWarnings false gives a Prefer header
            // with Minimal return and lenient handling off; FullPayload with IgnoreWarnings true
            // gives Representation with lenient handling on.
            if (request.PayloadPreference == DataActionResponsePreference.None && !request.IgnoreWarnings)
            {
                return;
            }

            var preferHeader = new PreferHttpHeader
            {
                IsLenientHandling = request.IgnoreWarnings
            };

            switch (request.PayloadPreference)
            {
                case DataActionResponsePreference.NoPayload:
                    preferHeader.ReturnPreference = PreferHttpHeader.ReturnPreferenceType.Minimal;
                    break;

                case DataActionResponsePreference.FullPayload:
                    preferHeader.ReturnPreference = PreferHttpHeader.ReturnPreferenceType.Representation;
                    break;

                // The None preference arrives here only when IgnoreWarnings is set, and it becomes
                // ReturnPreferenceType.Null.
                default:
                    preferHeader.ReturnPreference = PreferHttpHeader.ReturnPreferenceType.Null;
                    break;
            }

            // AddItem receives the header text produced by the header object's ToString.
            headers.AddItem("Prefer", preferHeader.ToString());

            if (!string.IsNullOrWhiteSpace(request.Message))
            {
                var messageHeader = new MessageHttpHeader
                {
                    Message = request.Message
                };
                headers.AddItem("X-SAGE-Message", messageHeader.ToString());
            }
        }
        #endregion


        #region GetList with LZEASYHK170-95 Reduce Communication

        /// <summary>
        /// Cache-backed list query. The ETag of the cached entry goes out as a precondition, so a
        /// 304 reply rebuilds the set from cached data rather than transferring it again.
        /// </summary>
        public static TSet GetList<TSet>(SDataContract service, ResourceStoreItemIdentifier identifier, ApplicationContext context)
            where TSet : DataContainerSet, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (identifier == null)
            {
                throw new ArgumentNullException("identifier");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            // The cache is cleared before it is read, so the indexer below is always asked for an
            // entry right after a clear; whatever that returns supplies the selector and the ETag
            // sent as the precondition.
            ClientCore.Cache.Clear();
            // cachedItem is read through Identifier.Selector, ETag and Data without a null check.
            var cachedItem = ClientCore.Cache[identifier];
            // The cached identifier's selector is the default filter; a non-null expression on the
            // passed identifier replaces it after being turned into an SData query string.
            var selector = cachedItem.Identifier.Selector;
            if (identifier.Expression != null)
            {
                selector = SDataQueryStringExpressionVisitor.GetSDataQueryString(identifier.Expression);
            }

            // The resource comes from the passed identifier, while the default selector comes from
            // the cached entry's identifier.
            var sdataResource = service.Resource(identifier.ResourceName);
            var response = sdataResource
                .Query()
                .Where(selector)
                .OrderBy(identifier.OrderBy)
                .WithHeaders(context.GetCustomHeaders())
                .WithLanguage(context.Languages.ToCommaSeparated())
                .WithEtag(cachedItem.ETag)
                .Include(context.Includes.ToCommaSeparated())
                .AsContainerResponse<TSet>();

            // The caller receives a new TSet filled by CreateFrom, never the cached or
            // deserialized object itself.
            var result = new TSet();

            // 304 Not Modified means the server accepted the cached ETag, so the result is rebuilt
            // from the cached data and nothing from the response body is used.
            if (response.HttpStatusCode == System.Net.HttpStatusCode.NotModified)
            {
                result.CreateFrom(cachedItem.Data);
                return result;
            }
            // Any status other than 304 or 200 is turned into an exception, so a 204 or 201 here
            // also throws.
            if (response.HttpStatusCode == System.Net.HttpStatusCode.OK)
            {
                result.CreateFrom(response.Data);
                return result;
            }

            throw SDataClientDiagnosesException.FromResponse(response);
        }
        #endregion

        #region GetItem with LZEASYHK170-95 Reduce Communication

        public static T GetItem<T>(SDataContract service, ResourceStoreItemIdentifier identifier, ApplicationContext context)
            where T : DataContainer, new()
        {
            return TaskHelper.RunSync(() => GetItemAsync<T>(service, identifier, context, CancellationToken.None));
        }

        /// <summary>
        /// Cache-backed read of one item. A 304 yields a clone of the cached data, a 200 yields the
        /// reply data cast to the class found by ResourceClass.
        /// </summary>
        public static async Task<T> GetItemAsync<T>(SDataContract service, ResourceStoreItemIdentifier identifier, ApplicationContext context, CancellationToken cancellationToken)
            where T : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (identifier == null)
            {
                throw new ArgumentNullException("identifier");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            // As in the list variant, the cache is cleared before the entry is read, and that
            // entry supplies both the key and the ETag.
            ClientCore.Cache.Clear();
            var cachedItem = ClientCore.Cache[identifier];
            var sdataResource = service.Resource(identifier.ResourceName);
            // The key comes from the cached entry's Identifier.Selector, not from
            // identifier.Selector directly.
            var response = await sdataResource
                .Read()
                .ByKey(cachedItem.Identifier.Selector)
                .WithHeaders(context.GetCustomHeaders())
                .WithLanguage(context.Languages.ToCommaSeparated())
                .WithEtag(cachedItem.ETag)
                .Include(context.Includes.ToCommaSeparated())
                .AsContainerResponseAsync<T>(cancellationToken)
                .ConfigureAwait(false);

            // A 304 returns a clone of the cached data, so callers can change the result without
            // touching the cached copy.
            if (response.HttpStatusCode == System.Net.HttpStatusCode.NotModified)
            {
                return (T)cachedItem.Data.Clone(ResourceClass<T>(identifier.ResourceName));
            }

            if (response.HttpStatusCode == System.Net.HttpStatusCode.OK)
            {
                // A 200 returns the response data cast to the resource's class, not a clone; a 304
                // needs the cache entry, a 200 does not.
                return (T)response.Data.CastAs(ResourceClass<T>(identifier.ResourceName));
            }

            throw SDataClientDiagnosesException.FromResponse(response);
        }

        /// <summary>
        /// The class of T's model (T's namespace) that a resource name names, ReportPart for the
        /// resource "ReportPart": the first of the names that names a T, else T itself.
        /// </summary>
        internal static Type ResourceClass<T>(params string[] resourceNames)
        {
            // Example: with T in namespace N and the name "X", the lookup asks T's assembly for
            // "N.X". If that type is missing or does not derive from T, it is skipped. An empty
            // name list falls back to typeof(T).
            return resourceNames.Select(name => typeof(T).Assembly.GetType(typeof(T).Namespace + "." + name))
                                .FirstOrDefault(type => type != null && typeof(T).IsAssignableFrom(type)) ?? typeof(T);
        }

        /// <summary>
        /// Wraps the schema name, resource name and key in a new ResourceStoreItemIdentifier with a
        /// null fourth argument and reads it through the cache-backed GetItem.
        /// </summary>
        public static T GetItem<T>(SDataContract service, string schemaName, string resourceName, string key, ApplicationContext context)
            where T : DataContainer, new()
        {
            return GetItem<T>(service, new ResourceStoreItemIdentifier(schemaName, resourceName, key, null, context), context);
        }

        /// <summary>
        /// Reads the item under the key from the first of the resources, in the given order, that
        /// holds it; a resource that answers 404 Not Found is passed over. Null when none holds it.
        /// </summary>
        public static T GetItem<T>(SDataContract service, string schemaName, string[] resourceNames, string key, ApplicationContext context)
            where T : DataContainer, new()
        {
            // Example: with names {"A", "B"}, a 404 on "A" moves on to "B", and a 200 there
            // returns that item. Any other failure, such as a 500 on "A", propagates at once. An
            // empty array returns null.
            foreach (var resourceName in resourceNames)
            {
                try
                {
                    return GetItem<T>(service, schemaName, resourceName, key, context);
                }
                catch (SDataClientDiagnosesException ex) when (ex.Response.HttpStatusCode == System.Net.HttpStatusCode.NotFound)
                {
                }
            }

            return null;
        }
        #endregion

        #region PostItem with LZEASYHK170-95 Reduce Communication

        /// <summary>
        /// Cache-backed create. Only 201 and 204 are accepted, so a 200 reply throws. The
        /// identifier supplies the resource name, and no key is sent.
        /// </summary>
        public static T PostItem<T>(SDataContract service, ResourceStoreItemIdentifier identifier, T item, ApplicationContext context)
            where T : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (identifier == null)
            {
                throw new ArgumentNullException("identifier");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            if (item == null)
            {
                throw new ArgumentNullException("item");
            }

            var sdataResource = service.Resource(identifier.ResourceName);
            var response = sdataResource
                .Create()
                .WithHeaders(context.GetCustomHeaders())
                .WithLanguage(context.Languages.ToCommaSeparated())
                .AsContainerResponse(item, true);

            if (response.HttpStatusCode == System.Net.HttpStatusCode.Created)
            {
                // This cache lookup is read but its value is not used in this branch.
                var cachedItem = ClientCore.Cache[identifier];

                // The returned object is a new T filled by CreateFrom from the reply.
                var result = new T();
                result.CreateFrom(response.Data);
                return result;
            }

            // 204 No Content has no body, so default(T), which is null for these reference types,
            // is returned; callers must handle null.
            if (response.HttpStatusCode == System.Net.HttpStatusCode.NoContent)
            {
                return default(T);
            }

            throw SDataClientDiagnosesException.FromResponse(response);
        }

        /// <summary>
        /// Builds the identifier in the same way as the schema-based GetItem overload and then
        /// creates the item through the cache-backed PostItem.
        /// </summary>
        public static T CreateResource<T>(SDataContract service, string schemaName, string resourceName, string key, T item, ApplicationContext context)
            where T : DataContainer, new()
        {
            return PostItem(service, new ResourceStoreItemIdentifier(schemaName, resourceName, key, null, context), item, context);
        }
        #endregion

        #region PutItem with LZEASYHK170-95 Reduce Communication

        /// <summary>
        /// Cache-backed update keyed by identifier.Selector. Unlike the raw PutItem, no ETag
        /// precondition is sent, and only 200 or 204 are accepted.
        /// </summary>
        public static T PutItem<T>(SDataContract service, ResourceStoreItemIdentifier identifier, T item, ApplicationContext context)
            where T : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (identifier == null)
            {
                throw new ArgumentNullException("identifier");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            if (item == null)
            {
                throw new ArgumentNullException("item");
            }

            var sdataResource = service.Resource(identifier.ResourceName);
            var response = sdataResource
                .Update()
                .ByKey(identifier.Selector)
                .WithHeaders(context.GetCustomHeaders())
                .WithLanguage(context.Languages.ToCommaSeparated())
                .AsContainerResponse(item, true);

            if (response.HttpStatusCode == System.Net.HttpStatusCode.OK)
            {
                var cachedItem = ClientCore.Cache[identifier];

                var result = new T();
                // As in PostItem, the caller receives a new T built by CreateFrom from the reply
                // data.
                result.CreateFrom(response.Data);
                return result;
            }

            // As with create, 204 yields default(T), which is null, instead of an object.
            if (response.HttpStatusCode == System.Net.HttpStatusCode.NoContent)
            {
                return default(T);
            }

            throw SDataClientDiagnosesException.FromResponse(response);
        }
        #endregion

        #region DeleteItem with LZEASYHK170-95 Reduce Communication

        /// <summary>
        /// Cache-backed delete keyed by identifier.Selector. Success is decided by IsSucceeded
        /// rather than a fixed status list.
        /// </summary>
        public static bool DeleteItem(SDataContract service, ResourceStoreItemIdentifier identifier, ApplicationContext context)
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (identifier == null)
            {
                throw new ArgumentNullException("identifier");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            var sdataResource = service.Resource(identifier.ResourceName);
            var response = sdataResource
                .Delete()
                .ByKey(identifier.Selector)
                .WithHeaders(context.GetCustomHeaders())
                .WithLanguage(context.Languages.ToCommaSeparated())
                .AsContainerResponse<DataContainer>();
            if (response.IsSucceeded())
            {
                // After a successful delete the cache entry for this identifier is set to null, so
                // later reads through this identifier will not find the deleted data.
                ClientCore.Cache[identifier] = null;
                return true;
            }

            throw SDataClientDiagnosesException.FromResponse(response);
        }

        /// <summary>
        /// Builds the identifier in the same way as the schema-based GetItem overload and then
        /// deletes through the cache-backed DeleteItem.
        /// </summary>
        public static bool DeleteResource(SDataContract service, string schemaName, string resourceName, string key, ApplicationContext context)
        {
            return DeleteItem(service, new ResourceStoreItemIdentifier(schemaName, resourceName, key, null, context), context);
        }

        #endregion

        #region ExecuteServiceOperation with LZEASYHK170-95 Reduce Communication

        /// <summary>
        /// Takes headers and languages from the context. context.Includes is not sent, because the
        /// header-taking overload has no include step.
        /// </summary>
        public static TOut ExecuteServiceOperation<TIn, TOut>(SDataContract service, string operationName, TIn requestParameter, ApplicationContext context)
            where TIn : DataContainer, new()
            where TOut : DataContainer, new()
        {
            return ExecuteServiceOperation<TIn, TOut>(service, operationName, requestParameter, context.GetCustomHeaders(), context.Languages);
        }

        /// <summary>
        /// Asynchronous counterpart. context.GetCustomHeaders() is called here, before the request
        /// is built.
        /// </summary>
        public static Task<TOut> ExecuteServiceOperationAsync<TIn, TOut>(SDataContract service, string operationName, TIn requestParameter, ApplicationContext context, CancellationToken cancellationToken)
            where TIn : DataContainer, new()
            where TOut : DataContainer, new()
        {
            return ExecuteServiceOperationAsync<TIn, TOut>(service, operationName, requestParameter, context.GetCustomHeaders(), context.Languages, cancellationToken);
        }

        /// <summary>
        /// Blocks on the cache-backed async operation with CancellationToken.None.
        /// </summary>
        public static TOut ExecuteServiceOperation<TIn, TOut>(SDataContract service, ResourceStoreItemIdentifier identifier, string operationName, TIn requestParameter, ApplicationContext context)
            where TIn : DataContainer, new()
            where TOut : DataContainer, new()
        {
            return TaskHelper.RunSync(() => ExecuteServiceOperationAsync<TIn, TOut>(service, identifier, operationName, requestParameter, context, CancellationToken.None));
        }

        /// <summary>
        /// Cache-backed service operation. Unlike the context-only overloads, this one sends
        /// context.Includes, and it accepts a 304 reply by cloning the cached data.
        /// </summary>
        public static async Task<TOut> ExecuteServiceOperationAsync<TIn, TOut>(SDataContract service, ResourceStoreItemIdentifier identifier, string operationName, TIn requestParameter, ApplicationContext context, CancellationToken cancellationToken)
            where TIn : DataContainer, new()
            where TOut : DataContainer, new()
        {
            if (service == null)
            {
                throw new ArgumentNullException("service");
            }

            if (identifier == null)
            {
                throw new ArgumentNullException("identifier");
            }

            if (string.IsNullOrEmpty(operationName))
            {
                throw new ArgumentNullException("operationName");
            }

            if (context == null)
            {
                throw new ArgumentNullException("context");
            }

            // The cache is cleared and then read; if the entry has an ETag it is sent as an X-ETag
            // header so the operation can answer 304 Not Modified.
            ClientCore.Cache.Clear();
            var cachedItem = ClientCore.Cache[identifier];
            var serviceOperation = service.ServiceOperation(operationName);
            var customHeaders = context.GetCustomHeaders();
            // When the cached ETag is null or empty, no X-ETag header is sent.
            if (!string.IsNullOrEmpty(cachedItem.ETag))
            {
                // Add is used here instead of AddItem, which the other header additions in this
                // class use.
                customHeaders.Add("X-ETag", cachedItem.ETag);
            }

            var response = await serviceOperation
                .Execute()
                .WithHeaders(customHeaders)
                .Include(context.Includes.ToCommaSeparated())
                .WithLanguage(context.Languages.ToCommaSeparated())
                .AsContainerResponseAsync<TIn, TOut>(requestParameter, true, cancellationToken)
                .ConfigureAwait(false);

            // The start time is taken after the awaited call returns, so the logged time covers
            // only the mapping of the result, not the round trip.
            var startTime = HighResolutionTimer.Now();
            TOut result;
            if (response.HttpStatusCode == System.Net.HttpStatusCode.OK)
            {
                // CastAs<TOut> converts the reply data to TOut, and this value is returned on a
                // 200.
                result = response.Data.CastAs<TOut>();
            }
            else if (response.HttpStatusCode == System.Net.HttpStatusCode.NotModified)
            {
                // On 304 the cached data is cloned into TOut, so the caller gets a separate
                // instance from the one in the cache.
                result = cachedItem.Data.Clone<TOut>();
            }
            else
            {
                throw SDataClientDiagnosesException.FromResponse(response);
            }

            // This entry is written only on 200 or 304, because every other status has already
            // thrown.
            TraceLog.Logger.LogTime(
                "ClientMetaDatencontainerLesen",
                startTime,
                () => string.Format("ClientMetadatenLesen: response.HttpStatusCode={0}", response.HttpStatusCode),
                context.CorrelationId);

            return result;
        }

        #endregion

        #region DataService with LZEASYHK170-95 Reduce Communication

        /// <summary>
        /// Headers and languages come from the context. If requestParameter.IgnoreWarnings is set,
        /// the Prefer header is added to the collection returned by context.GetCustomHeaders().
        /// </summary>
        public static DataServiceExecuteResponse ExecuteDataService(SDataContract service, string operationName, DataServiceExecuteRequest requestParameter, ApplicationContext context)
        {
            return ExecuteDataService(service, operationName, requestParameter, context.GetCustomHeaders(), context.Languages);
        }

        /// <summary>
        /// Asynchronous counterpart that forwards the cancellation token.
        /// </summary>
        public static Task<DataServiceExecuteResponse> ExecuteDataServiceAsync(SDataContract service, string operationName, DataServiceExecuteRequest requestParameter, ApplicationContext context, CancellationToken cancellationToken)
        {
            return ExecuteDataServiceAsync(service, operationName, requestParameter, context.GetCustomHeaders(), context.Languages, cancellationToken);
        }
        #endregion

        #region Resource access with ApplicationContext

        /// <summary>
        /// Chain: this synchronous call runs GetListAsync, which calls the compact-mode overload
        /// with compactMode false, which ends in the header-taking GetListAsync.
        /// </summary>
        public static TSet GetList<TSet>(SDataContract service, string resourceName, string whereClause, ApplicationContext context)
            where TSet : DataContainerSet, new()
        {
            return TaskHelper.RunSync(() => GetListAsync<TSet>(service, resourceName, whereClause, context, CancellationToken.None));
        }

        public static Task<TSet> GetListAsync<TSet>(SDataContract service, string resourceName, string whereClause, ApplicationContext context, CancellationToken cancellationToken)
            where TSet : DataContainerSet, new()
        {
            return GetListAsync<TSet>(service, resourceName, whereClause, false, context, cancellationToken);
        }

        public static TSet GetList<TSet>(SDataContract service, string resourceName, string whereClause, bool compactMode, ApplicationContext context)
            where TSet : DataContainerSet, new()
        {
            return TaskHelper.RunSync(() => GetListAsync<TSet>(service, resourceName, whereClause, compactMode, context, CancellationToken.None));
        }

        /// <summary>
        /// Compact mode only adds a Prefer header; the children include and the context languages
        /// are always sent.
        /// </summary>
        public static Task<TSet> GetListAsync<TSet>(SDataContract service, string resourceName, string whereClause, bool compactMode, ApplicationContext context, CancellationToken cancellationToken)
            where TSet : DataContainerSet, new()
        {
            // The compact-mode Prefer header goes onto the collection returned by
            // context.GetCustomHeaders().
            var customHeaders = context.GetCustomHeaders();
            if (compactMode)
            {
                var preferHeader = new PreferHttpHeader().WithCompactMode(true);
                customHeaders.AddItem("Prefer", preferHeader.ToString());
            }

            // Uses IncludeChildren, so context.Includes is not sent on this path.
            return GetListAsync<TSet>(service, resourceName, customHeaders, whereClause, IncludeChildren, context.Languages, cancellationToken);
        }

        public static T GetItem<T>(SDataContract service, string resourceName, string key, ApplicationContext context)
            where T : DataContainer, new()
        {
            return TaskHelper.RunSync(() => GetItemAsync<T>(service, resourceName, key, context, CancellationToken.None));
        }

        /// <summary>
        /// Sends IncludeChildren and the context languages. It ends in the raw GetItemAsync, so a
        /// Row result gets the reply's ETag unconditionally.
        /// </summary>
        public static Task<T> GetItemAsync<T>(SDataContract service, string resourceName, string key, ApplicationContext context, CancellationToken cancellationToken)
            where T : DataContainer, new()
        {
            return GetItemAsync<T>(service, resourceName, context.GetCustomHeaders(), key, IncludeChildren, context.Languages, cancellationToken);
        }

        public static T GetTemplate<T>(SDataContract service, string resourceName, ApplicationContext context)
            where T : DataContainer, new()
        {
            // Template with child collections and context headers. No language is sent, since the
            // raw GetTemplate takes none.
            return GetTemplate<T>(service, resourceName, context.GetCustomHeaders(), IncludeChildren);
        }

        public static T PostItem<T>(SDataContract service, string resourceName, T item, ApplicationContext context)
            where T : DataContainer, new()
        {
            // Create with context headers and languages. A 200 reply throws, as in the raw
            // PostItem.
            return PostItem<T>(service, resourceName, context.GetCustomHeaders(), item, context.Languages);
        }

        public static T PutItem<T>(SDataContract service, string resourceName, T item, string key, ApplicationContext context)
            where T : DataContainer, new()
        {
            // Full payload is always sent here; partial payloads are only available on the
            // header-taking overload.
            return PutItem<T>(service, resourceName, context.GetCustomHeaders(), item, key, context.Languages, false);
        }

        public static bool DeleteItem(SDataContract service, string resourceName, string key, ApplicationContext context)
        {
            // Delete with context headers and languages through the raw DeleteItem, which throws
            // on failure rather than returning false.
            return DeleteItem(service, resourceName, context.GetCustomHeaders(), key, context.Languages);
        }

        #endregion
    }
}
