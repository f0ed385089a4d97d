// Part of the SData client library: one request as the transport sends it.
using System;
using System.Collections.Generic;

namespace Renlarex.Shared.SData.Client.Core
{
    /// <summary>
    /// Method, address, headers and body of one SData request.
    /// </summary>
    public class SDataBaseRequest
    {
        public SDataBaseRequest(string method, Uri uri)
        {
            Method = method;
            Uri = uri;
            CustomHeaders = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        }

        public string Method { get; private set; }

        public Uri Uri { get; private set; }

        /// <summary>
        /// Headers sent as they are (application, context, Prefer...).
        /// </summary>
        public IDictionary<string, string> CustomHeaders { get; private set; }

        public string Language { get; set; }

        public string IfMatch { get; set; }

        public string IfNoneMatch { get; set; }

        /// <summary>
        /// Overrides the client's content negotiation when set.
        /// </summary>
        public string Accept { get; set; }

        public byte[] Body { get; set; }

        public string ContentType { get; set; }
    }
}
