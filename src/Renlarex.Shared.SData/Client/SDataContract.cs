// Part of the SData client library: one contract URL of an app server, its resources and its
// service operations.
using System;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Shared.SData.Client.Core;
using Renlarex.Shared.SData.Schema;

namespace Renlarex.Shared.SData.Client
{
    /// <summary>
    /// A contract of the server ({endpoint}/{application}/{contract}/{dataset}) with its schema.
    /// </summary>
    public class SDataContract
    {
        private SDataContract(SDataClient client, Uri baseUri, ContractDefinition contractDefinition)
        {
            Service = client;
            BaseUri = baseUri.ToString().TrimEnd('/');
            ContractDefinition = contractDefinition;
        }

        public SDataClient Service { get; private set; }

        /// <summary>
        /// The contract URL without a trailing slash.
        /// </summary>
        public string BaseUri { get; private set; }

        public ContractDefinition ContractDefinition { get; private set; }

        public event EventHandler<SchemaChangedEventArgs> SchemaChangedEvent;

        /// <summary>
        /// Creates the contract. Without a known definition the schema is fetched with
        /// GET {baseUri}/$schema; the contract name is the second last path segment.
        /// </summary>
        public static async Task<SDataContract> CreateSDataContractAsync(SDataClient client, Uri baseUri, ContractDefinition contract = null)
        {
            if (client == null) throw new ArgumentNullException("client");
            if (baseUri == null) throw new ArgumentNullException("baseUri");

            if (contract == null)
            {
                var request = new SDataBaseRequest("GET", new Uri(baseUri.ToString().TrimEnd('/') + "/$schema")) { Accept = "application/xml" };
                var response = await client.SendAsync(request, CancellationToken.None).ConfigureAwait(false);
                if (response.HttpStatusCode != System.Net.HttpStatusCode.OK)
                    throw SDataClientDiagnosesException.FromResponse(response);
                var segments = baseUri.AbsolutePath.TrimEnd('/').Split('/');
                var name = segments.Length >= 2 ? Uri.UnescapeDataString(segments[segments.Length - 2]) : string.Empty;
                contract = ContractDefinition.Parse(name, Encoding.UTF8.GetString(response.Content), response.ETag);
            }

            return new SDataContract(client, baseUri, contract);
        }

        /// <summary>
        /// The resource collection of that name: {BaseUri}/{resourceName}.
        /// </summary>
        public SDataResource Resource(string resourceName)
        {
            if (string.IsNullOrEmpty(resourceName)) throw new ArgumentNullException("resourceName");
            return new SDataResource(this, resourceName);
        }

        /// <summary>
        /// The service operation of that name: {BaseUri}/$service/{operationName}.
        /// </summary>
        public SDataServiceOperation ServiceOperation(string operationName)
        {
            if (string.IsNullOrEmpty(operationName)) throw new ArgumentNullException("operationName");
            return new SDataServiceOperation(this, operationName);
        }
    }
}
