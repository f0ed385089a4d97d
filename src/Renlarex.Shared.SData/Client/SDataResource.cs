// Part of the SData client library: requests on resources and service operations, built step by
// step and sent with the contract's client.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;
using Renlarex.Shared.SData.Client.Core;
using Renlarex.Shared.SData.Serialization;
using Renlarex.Shared.Web;

namespace Renlarex.Shared.SData.Client
{
    /// <summary>
    /// A resource collection of a contract.
    /// </summary>
    public class SDataResource
    {
        internal SDataResource(SDataContract contract, string name)
        {
            Contract = contract;
            Name = name;
        }

        public SDataContract Contract { get; private set; }

        public string Name { get; private set; }

        /// <summary>GET of the collection (where, orderBy, include).</summary>
        public SDataRequestBuilder Query() { return new SDataRequestBuilder(Contract, "GET", Name); }

        /// <summary>GET of one resource by key.</summary>
        public SDataRequestBuilder Read() { return new SDataRequestBuilder(Contract, "GET", Name); }

        /// <summary>GET of the template of a new resource: {resource}/$template.</summary>
        public SDataRequestBuilder Template() { return new SDataRequestBuilder(Contract, "GET", Name + "/$template"); }

        /// <summary>POST of a new resource to the collection.</summary>
        public SDataRequestBuilder Create() { return new SDataRequestBuilder(Contract, "POST", Name); }

        /// <summary>PUT of one resource by key; the ETag goes into If-Match.</summary>
        public SDataRequestBuilder Update() { return new SDataRequestBuilder(Contract, "PUT", Name); }

        /// <summary>DELETE of one resource by key; the ETag goes into If-Match.</summary>
        public SDataRequestBuilder Delete() { return new SDataRequestBuilder(Contract, "DELETE", Name); }

        /// <summary>
        /// Reads the template of a new resource, optionally of the resource with the given key.
        /// </summary>
        public ISDataResponse<T> GetTemplateAsDataContainer<T>(string key, string include, IDictionary<string, string> headers)
            where T : DataContainer, new()
        {
            var builder = Template().WithHeaders(headers).Include(include);
            if (!string.IsNullOrEmpty(key))
                builder = new SDataRequestBuilder(Contract, "GET", Name).ByKey(key).AppendPath("/$template").WithHeaders(headers).Include(include);
            return builder.AsContainerResponse<T>();
        }
    }

    /// <summary>
    /// A service operation of a contract.
    /// </summary>
    public class SDataServiceOperation
    {
        internal SDataServiceOperation(SDataContract contract, string name)
        {
            Contract = contract;
            Name = name;
        }

        public SDataContract Contract { get; private set; }

        public string Name { get; private set; }

        /// <summary>POST of the request container to {BaseUri}/$service/{name}.</summary>
        public SDataRequestBuilder Execute()
        {
            return new SDataRequestBuilder(Contract, "POST", "$service/" + Name);
        }

        /// <summary>
        /// Starts the operation asynchronously: POST {BaseUri}/$service/{name}?trackingId=...
        /// with the query parameters; the server answers 202 and the tracking location.
        /// </summary>
        public Task<ISDataResponse> ExecuteAsyncAsDataContainerAsync<TIn>(string correlationId, QueryParameters queryParameters, IDictionary<string, string> headers, bool deep, TIn request, string trackingId, MediaType mediaType)
            where TIn : DataContainer
        {
            var builder = Execute().WithHeaders(headers).WithQueryParameters(queryParameters).WithAccept(MediaTypeNames.GetMediaType(mediaType));
            if (!string.IsNullOrEmpty(trackingId))
                builder.WithQuery("trackingId", trackingId);
            if (!string.IsNullOrEmpty(correlationId))
                builder.WithHeader(SDataRequestBuilder.CorrelationIdHeader, correlationId);
            return builder.SendAsync(request, deep, typeof(DataContainer), CancellationToken.None);
        }

        /// <summary>
        /// Ends the tracking of an asynchronous run: DELETE of its location.
        /// </summary>
        public Task<ISDataResponse> DeleteTrackingAsync(MediaType[] mediaTypes, string correlationId, string location, IDictionary<string, string> headers)
        {
            if (string.IsNullOrEmpty(location)) throw new ArgumentNullException("location");
            var builder = new SDataRequestBuilder(Contract, "DELETE", new Uri(location)).WithHeaders(headers);
            if (mediaTypes != null && mediaTypes.Length > 0)
                builder.WithAccept(string.Join(", ", mediaTypes.Select(m => MediaTypeNames.GetMediaType(m)).Distinct()));
            if (!string.IsNullOrEmpty(correlationId))
                builder.WithHeader(SDataRequestBuilder.CorrelationIdHeader, correlationId);
            return builder.SendAsync<DataContainer>(null, false, typeof(DataContainer), CancellationToken.None);
        }
    }

    /// <summary>
    /// Query parameters sent as they are (name=value).
    /// </summary>
    public class QueryParameters : Dictionary<string, string>
    {
    }

    /// <summary>
    /// Builds one request: key selector, query parameters (where, orderBy, include), headers,
    /// language and ETag, then sends it and reads the answer as a container or set.
    /// </summary>
    public class SDataRequestBuilder
    {
        internal const string CorrelationIdHeader = "X-CorrelationId";

        private readonly SDataContract _contract;
        private readonly string _method;
        private readonly string _resourcePath;
        private readonly Uri _absoluteUri;
        private readonly List<KeyValuePair<string, string>> _query = new List<KeyValuePair<string, string>>();
        private readonly Dictionary<string, string> _headers = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        private string _key;
        private string _pathSuffix;
        private string _language;
        private string _etag;
        private string _accept;
        private bool _partialPayload;

        internal SDataRequestBuilder(SDataContract contract, string method, string resourcePath)
        {
            _contract = contract;
            _method = method;
            _resourcePath = resourcePath;
        }

        internal SDataRequestBuilder(SDataContract contract, string method, Uri absoluteUri)
        {
            _contract = contract;
            _method = method;
            _absoluteUri = absoluteUri;
        }

        /// <summary>The resource key: {resource}('{key}'), quotes in the key doubled.</summary>
        public SDataRequestBuilder ByKey(string key)
        {
            _key = key;
            return this;
        }

        internal SDataRequestBuilder AppendPath(string suffix)
        {
            _pathSuffix = suffix;
            return this;
        }

        public SDataRequestBuilder Where(string where) { return WithQuery("where", where); }

        public SDataRequestBuilder OrderBy(string orderBy) { return WithQuery("orderBy", orderBy); }

        public SDataRequestBuilder Include(string include) { return WithQuery("include", include); }

        /// <summary>Adds a query parameter; an empty value adds nothing.</summary>
        public SDataRequestBuilder WithQuery(string name, string value)
        {
            if (!string.IsNullOrEmpty(value))
                _query.Add(new KeyValuePair<string, string>(name, value));
            return this;
        }

        public SDataRequestBuilder WithQueryParameters(QueryParameters parameters)
        {
            if (parameters != null)
                foreach (var parameter in parameters)
                    WithQuery(parameter.Key, parameter.Value);
            return this;
        }

        public SDataRequestBuilder WithHeaders(IDictionary<string, string> headers)
        {
            if (headers != null)
                foreach (var header in headers)
                    WithHeader(header.Key, header.Value);
            return this;
        }

        public SDataRequestBuilder WithHeader(string name, string value)
        {
            if (value != null)
                _headers[name] = value;
            return this;
        }

        /// <summary>The Accept-Language header (comma separated languages).</summary>
        public SDataRequestBuilder WithLanguage(string language)
        {
            _language = language;
            return this;
        }

        /// <summary>
        /// The ETag: If-Match on PUT and DELETE, If-None-Match on GET.
        /// </summary>
        public SDataRequestBuilder WithEtag(string etag)
        {
            _etag = etag;
            return this;
        }

        /// <summary>
        /// With a partial payload only the changed fields and children are sent.
        /// </summary>
        public SDataRequestBuilder WithPartialPayload(bool partialPayload)
        {
            _partialPayload = partialPayload;
            return this;
        }

        internal SDataRequestBuilder WithAccept(string accept)
        {
            _accept = accept;
            return this;
        }

        /// <summary>The full request address.</summary>
        public Uri BuildUri()
        {
            if (_absoluteUri != null)
                return _absoluteUri;
            var sb = new StringBuilder(_contract.BaseUri).Append('/').Append(_resourcePath);
            if (_key != null)
                sb.Append("('").Append(Uri.EscapeDataString(_key.Replace("'", "''"))).Append("')");
            if (_pathSuffix != null)
                sb.Append(_pathSuffix);
            for (var i = 0; i < _query.Count; i++)
                sb.Append(i == 0 ? '?' : '&').Append(_query[i].Key).Append('=').Append(Uri.EscapeDataString(_query[i].Value));
            return new Uri(sb.ToString());
        }

        public ISDataResponse<T> AsContainerResponse<T>() where T : class, IDataContainerElement
        {
            return TaskHelper.RunSync(() => AsContainerResponseAsync<T>(CancellationToken.None));
        }

        public async Task<ISDataResponse<T>> AsContainerResponseAsync<T>(CancellationToken cancellationToken) where T : class, IDataContainerElement
        {
            var response = await SendAsync<DataContainer>(null, false, typeof(T), cancellationToken).ConfigureAwait(false);
            return response.ToGenericResponse<T>();
        }

        /// <summary>
        /// Sends the item as body and reads the answer as the item's type.
        /// </summary>
        public ISDataResponse<T> AsContainerResponse<T>(T item, bool deep) where T : DataContainer
        {
            return TaskHelper.RunSync(() => AsContainerResponseAsync(item, deep, CancellationToken.None));
        }

        public async Task<ISDataResponse<T>> AsContainerResponseAsync<T>(T item, bool deep, CancellationToken cancellationToken) where T : DataContainer
        {
            var response = await SendAsync(item, deep, typeof(T), cancellationToken).ConfigureAwait(false);
            return response.ToGenericResponse<T>();
        }

        /// <summary>
        /// Sends the request container and reads the answer as TOut.
        /// </summary>
        public ISDataResponse<TOut> AsContainerResponse<TIn, TOut>(TIn item, bool deep) where TIn : DataContainer where TOut : class, IDataContainerElement
        {
            return TaskHelper.RunSync(() => AsContainerResponseAsync<TIn, TOut>(item, deep, CancellationToken.None));
        }

        public async Task<ISDataResponse<TOut>> AsContainerResponseAsync<TIn, TOut>(TIn item, bool deep, CancellationToken cancellationToken) where TIn : DataContainer where TOut : class, IDataContainerElement
        {
            var response = await SendAsync(item, deep, typeof(TOut), cancellationToken).ConfigureAwait(false);
            return response.ToGenericResponse<TOut>();
        }

        internal Task<ISDataResponse> SendAsync<TIn>(TIn item, bool deep, Type resultType, CancellationToken cancellationToken) where TIn : DataContainer
        {
            var request = new SDataBaseRequest(_method, BuildUri())
            {
                Language = _language,
                Accept = _accept
            };
            foreach (var header in _headers)
                request.CustomHeaders[header.Key] = header.Value;
            if (!string.IsNullOrEmpty(_etag))
            {
                if (_method == "GET")
                    request.IfNoneMatch = _etag;
                else
                    request.IfMatch = _etag;
            }
            if (item != null)
            {
                var body = deep || _partialPayload ? item : ShallowCopy(item);
                request.Body = Encoding.UTF8.GetBytes(JsonContainerSerializer.Write(body, _partialPayload));
                request.ContentType = "application/json";
            }
            return SendCoreAsync(request, cancellationToken);
        }

        private async Task<ISDataResponse> SendCoreAsync(SDataBaseRequest request, CancellationToken cancellationToken)
        {
            return await _contract.Service.SendAsync(request, cancellationToken).ConfigureAwait(false);
        }

        private static DataContainer ShallowCopy(DataContainer item)
        {
            var copy = new DataContainer { KeyValue = item.KeyValue };
            foreach (var field in item.FieldEntries)
                copy[field.Key] = field.Value;
            return copy;
        }
    }
}
