/*
 * Extension and static helpers that trim a URI to scheme and authority, or append a path under a
 * base URI as a child rather than a sibling.
 */
namespace Renlarex.Core.Tools
{
    using System;
    using System.Security;

    public static class UriHelper
    {
        public static Uri BaseUri(this Uri instance)
        {
            return new Uri(instance.Scheme + Uri.SchemeDelimiter + instance.Authority);
        }

        [SecurityCritical]
        public static Uri CombineUri(Uri baseUri, Uri relativeUri)
        {
            return CombineUri(baseUri, relativeUri.OriginalString);
        }

        [SecurityCritical]
        public static Uri CombineUri(Uri baseUri, string path)
        {
            if (path.StartsWith("/", StringComparison.Ordinal) || path.StartsWith("\\", StringComparison.Ordinal))
            {
                int charIndex = 1;
                for (; charIndex < path.Length; charIndex++)
                {
                    if (path[charIndex] != '/' && path[charIndex] != '\\')
                    {
                        break;
                    }
                }

                path = path.Substring(charIndex);
            }

            if (path.Length == 0)
            {
                return baseUri;
            }

            if (!baseUri.AbsoluteUri.EndsWith("/", StringComparison.Ordinal))
            {
                baseUri = new Uri(baseUri.AbsoluteUri + "/");
            }

            return new Uri(baseUri, path);
        }
    }
}
