/*
 * Pairs a URL prefix string with its SddlItem and offers a helper that builds normalized prefixes.
 * The properties are settable and not validated; the explicit interface member exposes the same
 * SddlDefinition as ISddlItem.
 */
using System;
using System.Text;

namespace Renlarex.Shared.Web.Configuration
{
    [System.Diagnostics.DebuggerDisplay("{UrlPrefix} sddl={SddlDefinition.Sddl}")]
    public class NamespaceReservationItem : INamespaceReservationItem
    {
        public NamespaceReservationItem()
        {
        }

        public NamespaceReservationItem(string urlPrefix)
        {
            UrlPrefix = urlPrefix;
        }

        public NamespaceReservationItem(string urlPrefix, SddlItem sddl)
        {
            UrlPrefix = urlPrefix;
            SddlDefinition = sddl;
        }

        public string UrlPrefix { get; set; }

        /// <summary>
        /// Parses on every call and caches nothing, so a changed UrlPrefix shows up at once.
        /// </summary>
        public UrlPrefix GetParsedUrlPrefix()
        {
            return new UrlPrefix(UrlPrefix);
        }

        public SddlItem SddlDefinition { get; set; }

        ISddlItem INamespaceReservationItem.SddlDefinition => SddlDefinition;


        public static string BuildUrlPrefix(bool isHttps, int port, string service)
        {
            var result = new StringBuilder();
            result.Append(isHttps ? "https" : "http");
            result.Append("://+:");
            result.Append(port);
            if (string.IsNullOrWhiteSpace(service))
            {
                result.Append("/");
            }
            else
            {
                if (!service.StartsWith("/"))
                {
                    result.Append("/");
                }
                result.Append(service);
                if (!service.EndsWith("/"))
                {
                    result.Append("/");
                }
            }
            return result.ToString();
        }

    }
}
