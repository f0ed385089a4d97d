/*
 * Holds the connection settings for one service contract. The constructor rejects a null context
 * or an empty contract name, resolves the contract's base URL through the context, and keeps the
 * context's credential and the optional media types. All properties are set only in the
 * constructor.
 */
using System;

using Renlarex.Shared.ControlCenter.SDataClient;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.Web;
using Renlarex.Core.Tools;

namespace Renlarex.Shared.ControlCenter.SDataClient {
    internal class ClientSettings {
        public ClientSettings(IAppServerContext context, string contractName)
            : this(context, contractName, null) {
        }

        public ClientSettings(IAppServerContext context, string contractName, MediaType[] mediaTypes) {
            if (context == null)
                throw new ArgumentNullException("context");
            // An empty string is rejected in the same way as null, with ArgumentNullException.
            if (string.IsNullOrEmpty(contractName))
                throw new ArgumentNullException("contractName");

            ContractName = contractName;
            BaseUrl = context.BaseUrl(contractName);
            Credential = context.Credential;
            // Null when the two-argument constructor is used.
            MediaTypes = mediaTypes;
        }

        public string ContractName {get;private set;}
        public string BaseUrl{get;private set;}
        public MediaType[] MediaTypes { get; private set; }
        public SecureCredential Credential { get; private set; }
    }
}
