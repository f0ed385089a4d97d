using Renlarex.Core.Expressions;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common;
using System;
using System.Threading;
using System.Threading.Tasks;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    /// <summary>
    /// Implementation of <see cref="IRealTimeDataCore"/> using SData as server technology.
    /// </summary>
    public partial class ClientCore : IRealTimeDataCore
    {
        /// <summary>
        /// Get a part with all children. It is called by <see cref="IControlCenterApplication"/>.
        /// </summary>
        /// <param name="partKey">The key of the part.</param>
        /// <param name="partType">The type of the part.</param>
        /// <param name="configId">The id of the config.</param>
        /// <param name="context">The current context.</param>
        /// <returns>The part.</returns>
        public async Task<Part> GetPartAsync(string partKey, Enumerations.PartType partType, string configId, ApplicationContext context, CancellationToken cancellationToken = default(CancellationToken))
        {
            Part result = null;
            // The item is looked up by a key built from the part key and the config id, so the
            // same part with another config is a separate server item.
            var key = CreatePartInstanceKey(partKey, configId);

            // The result is captured from inside the lambda because this ExecuteAsync overload
            // returns no value; it stays null if the server returns nothing.
            await this.MetadataContext.ExecuteAsync(async contract =>
            {
                result = await ServiceAdapter.GetItemAsync<Part>(contract,
                    new ResourceStoreItemIdentifier("ControlCenterMetadata", "Part", key), context, cancellationToken).ConfigureAwait(false);
            }, context, cancellationToken).ConfigureAwait(false);

            // The catalogue "Part" holds parts of every type and names no class of them: the part
            // comes back as the 031 class that one of its type's names names (ReportPart for
            // Report), the class PartFactory reads the type back from.
            return (Part)result.CastAs(ServiceAdapter.ResourceClass<Part>(Array.FindAll(Enum.GetNames(typeof(Enumerations.PartType)), name => Equals(Enum.Parse(typeof(Enumerations.PartType), name), partType))));
        }

        /// <summary>
        /// Get a <see cref="Part"/> including its sub-parts (for example: a chart or notifier part which has been configured inside a menu or wizard).
        /// </summary>
        public async Task<Part> GetPartWithChildrenAsync(string partKey, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken = default(CancellationToken))
        {
            // Fetches the part by its bare key, without config id, only to learn its type and
            // title.
            var masterPart = await this.MetadataContext.ExecuteAsync(async contract =>
                await ServiceAdapter.GetItemAsync<Part>(contract,
                    new ResourceStoreItemIdentifier("ControlCenterMetadata", "Part", partKey, (IExpression)null, context), context, cancellationToken).ConfigureAwait(false), context, cancellationToken).ConfigureAwait(false);

            if (masterPart != null)
            {
                // Recurses into the typed overload with the kind read from the server, so the
                // plain fetch only supplies the type and a fallback title; the returned part comes
                // from a second request.
                var part = await GetPartWithChildrenAsync(partKey, (Enumerations.PartType)masterPart.Type, configId, parameters, context, cancellationToken).ConfigureAwait(false);

                // A blank or whitespace title on the configured part falls back to the master
                // part's title; a non-blank one is kept.
                if (part != null)
                    part.Title = string.IsNullOrWhiteSpace(part.Title) ? masterPart.Title : part.Title;

                return part;
            }

            // A part key the server does not know yields null rather than an exception.
            return null;
        }

        /// <summary>
        /// Get a <see cref="Part"/> including a configuration.
        /// </summary>
        public async Task<Part> GetPartWithChildrenAsync(string partKey, Enumerations.PartType partType, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken = default(CancellationToken))
        {
            Part part;

            switch (partType)
            {
                case Enumerations.PartType.MasterDetail:
                    part = await this.GetMasterDetailPartAsync(partKey, configId, parameters, context, cancellationToken).ConfigureAwait(false);
                    break;
                case Enumerations.PartType.Pivot:
                    part = await this.GetPivotPartAsync(partKey, configId, parameters, context, cancellationToken).ConfigureAwait(false);
                    break;
                case Enumerations.PartType.DataSearch:
                    part = await this.GetDataSearchPartAsync(partKey, configId, parameters, context, cancellationToken).ConfigureAwait(false);
                    break;
                case Enumerations.PartType.DataEdit:
                    // The context passed in is changed in place, so after a DataEdit lookup the
                    // caller's PartContext holds this part key.
                    context.PartContext = partKey; //Override to make sure
                    part = await this.GetDataEditPartAsync(partKey, configId, parameters, context, cancellationToken).ConfigureAwait(false);
                    break;
                // Any kind without its own loader is fetched as a plain part; the parameters are
                // not sent in that case.
                default:
                    part = await this.GetPartAsync(partKey, partType, configId, context, cancellationToken).ConfigureAwait(false);
                    break;
            }
            return part;
        }

#if NEWER_VERSION_DESIGN_MODE_CACHE
        // GetListOfParts and GetListOfUsersParts come from a newer version: they need ApplicationContext.IsDesignMode and a cache proxy client, neither of which is in the tree; nothing calls them.
        /// <summary>
        /// Get a list of scheduler
        /// </summary>
        /// <param name="context">The current context.</param>
        /// <returns></returns>
        public Parts GetListOfParts(ApplicationContext context)
        {
            var resourceStoreItemIdentifier = new ResourceStoreItemIdentifier("ControlCenterMetadata", "Part");
            Parts result = null;

            // Only design mode consults the cache; outside it every call goes to the server.
            if (context.IsDesignMode)
                result = GetCachedListOfParts(context);

            // A null cache result falls through to the server. The assignment to result inside the
            // lambda is redundant with the value Execute returns.
            return result ?? MetadataContext.Execute<Parts>(contract =>
                result = ServiceAdapter.GetList<Parts>(contract, resourceStoreItemIdentifier, context), context);
        }

        /// <summary>
        /// Get a list of users parts
        /// </summary>
        /// <param name="context">The current context.</param>
        /// <returns>A list of <see cref="UserPart"/>.</returns>
        public UserParts GetListOfUsersParts(ApplicationContext context)
        {
            var resourceStoreItemIdentifier = new ResourceStoreItemIdentifier("ControlCenterMetadata", "UserPart");

            UserParts result = null;

            // Same rule as the list of parts: cache only in design mode, server otherwise or when
            // the cache has nothing.
            if (context.IsDesignMode)
                result = GetCachedListOfUsersParts(context);

            return result ?? MetadataContext.Execute<UserParts>(contract =>
                result = ServiceAdapter.GetList<UserParts>(contract, resourceStoreItemIdentifier, context), context);
        }

#endif

        /// <summary>
        /// Delete an item.
        /// </summary>
        /// <returns>True if the operation is a success, false otherwise.</returns>
        public bool Delete(string key, string resourceName, ApplicationContext context)
        {
            bool result = false;
            // The value returned by Execute is discarded; the outcome is read from the captured
            // result, which stays false if the delegate never assigns it.
            MetadataContext.Execute<bool>(contract =>
                result = ServiceAdapter.DeleteItem(contract, new ResourceStoreItemIdentifier("ControlCenterMetadata", resourceName, key, (IExpression)null, context), context), context);

            return result;
        }

        /// <summary>
        /// Call server to create the selected part
        /// </summary>
        /// <param name="dllName"></param>
        /// <param name="className"></param>
        /// <param name="parameters"></param>
        /// <param name="context"></param>
        /// <returns>Collection of <see cref="Function"/></returns>
        public async Task<FunctionSet> CallDynamicMenuAsync(string dllName, string className, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken = default(CancellationToken))
        {
            // The application id is taken from the context, so the menu is built for the calling
            // application rather than one named by the caller.
            var parameter = new CallDynamicMenuRequest
            {
                ApplicationId = context.ApplicationId,
                DLLName = dllName,
                ClassName = className,
                Parameters = parameters
            };

            return await MetadataContext.ExecuteAsync<FunctionSet>(async contract =>
            {
                var response = await ServiceAdapter.ExecuteServiceOperationAsync<CallDynamicMenuRequest, CallDynamicMenuResponse>(contract, "CallDynamicMenu", parameter, context, cancellationToken).ConfigureAwait(false);
                // A missing response gives null instead of an empty set, so callers must check for
                // null.
                return response != null ? response.Parameters : null;
            }, context, cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Calls a DataService operation provided by the server designed to do batch SQL transactions.
        /// DataService runs in DataService tier and is executed with the same authority than the current user.
        /// Read attributes of DataService tier class for more detailed information.
        /// </summary>
        /// <param name="operationName">String that identifies an operation to be executed.</param>
        /// <param name="request">An instance object to be passed to the operation.</param>
        /// <param name="context">Application context which is required to provide SessionId. This context is being
        /// passed through the server and is very usefull fo logging purposes. Its instance propoerties can be modified 
        /// by the server if there is a change in business rules. Normally this happens when you need to replace user to
        /// another user. </param>
        public DataServiceExecuteResponse ExecuteDataService(String operationName, DataServiceExecuteRequest request, ApplicationContext context)
        {
            // The local only receives a copy of the value that Execute already returns.
            var response = default(DataServiceExecuteResponse);

            return MetadataContext.Execute<DataServiceExecuteResponse>(contract =>
                response = ServiceAdapter.ExecuteDataService(contract, operationName, request, context), context);
        }

        /// <summary>
        /// Calls a DataService operation provided by the server designed to do batch SQL transactions.
        /// DataService runs in DataService tier and is executed with the same authority than the current user.
        /// Read attributes of DataService tier class for more detailed information.
        /// </summary>
        /// <param name="operationName">String that identifies an operation to be executed.</param>
        /// <param name="request">An instance object to be passed to the operation.</param>
        /// <param name="context">Application context which is required to provide SessionId. This context is being
        /// passed through the server and is very usefull fo logging purposes. Its instance propoerties can be modified 
        /// by the server if there is a change in business rules. Normally this happens when you need to replace user to
        /// another user. </param>
        public async Task<DataServiceExecuteResponse> ExecuteDataServiceAsync(String operationName, DataServiceExecuteRequest request, ApplicationContext context, CancellationToken cancellationToken = default(CancellationToken))
        {
            // The task from the adapter is passed straight through without a wrapper, so its
            // result or fault reaches the caller as it is.
            return await MetadataContext.ExecuteAsync<DataServiceExecuteResponse>(contract =>
                ServiceAdapter.ExecuteDataServiceAsync(contract, operationName, request, context, cancellationToken), context, cancellationToken).ConfigureAwait(false);
        }
    }
}
