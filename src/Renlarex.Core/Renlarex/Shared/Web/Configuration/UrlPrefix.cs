/*
 * Splits an HTTP.sys-style URL prefix into scheme, host, port and first path segment, and formats
 * it back into text.
 */
using System;
using System.Text;

namespace Renlarex.Shared.Web.Configuration
{
    public class UrlPrefix
    {
        public UrlPrefix(){}

        public UrlPrefix(string urlPrefix)
        {
            Parse(urlPrefix);
        }

        public bool IsValid { get; private set; }

        public string Scheme { get; set; }

        public string Host { get; set; }

        public int Port { get; set; }

        public string Service { get; set; }

        /// <summary>
        /// Blank input, or text without "://", leaves IsValid false and the properties unset; any
        /// other input is marked valid even when its parts are odd.
        /// </summary>
        private void Parse(string urlPrefix)
        {
            if (string.IsNullOrWhiteSpace(urlPrefix))
                return;

            var schemeAndAddress = urlPrefix.Split(new []{"://"}, StringSplitOptions.None);
            if (schemeAndAddress.Length < 2)
                return;

            Scheme = schemeAndAddress[0];

            var addressParts = schemeAndAddress[1].Split('/');
            var hostAndPort = addressParts[0].Split(':');
            Host = hostAndPort[0];
            if (hostAndPort.Length >= 2)
            {
                int port;
                // A non-numeric port yields 0, the value TryParse gives on failure. A missing port
                // defaults to 80 or 443 by scheme and stays 0 for any other scheme.
                int.TryParse(hostAndPort[1], out port);
                Port = port;
            }
            else
            {
                if (string.Equals(Scheme, "http", StringComparison.InvariantCultureIgnoreCase))
                    Port = 80;
                else if(string.Equals(Scheme, "https", StringComparison.InvariantCultureIgnoreCase))
                    Port = 443;
            }

            if (addressParts.Length >= 2)
                Service = addressParts[1];
            else
                Service = string.Empty;

            IsValid = true;
        }

        public override string ToString()
        {
            var result = new StringBuilder();
            result.Append(Scheme);
            result.Append("://");
            result.Append(Host);
            result.Append(":");
            result.Append(Port);
            result.Append("/");
            if (!string.IsNullOrWhiteSpace(Service))
            {
                result.Append(Service.Trim('/'));
                result.Append("/");
            }
            return result.ToString();
        }
    }
}
