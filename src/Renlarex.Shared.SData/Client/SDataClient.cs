// Part of the SData client library (the product's own code that the tree lacks), written from its
// callers in the SData client part: the client settings and the HTTP transport.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Shared.SData.Client.Core;
using Renlarex.Shared.Web;

namespace Renlarex.Shared.SData.Client
{
    /// <summary>
    /// Sign-in, content negotiation, timeout and proxy use of an SData client.
    /// </summary>
    public class SDataClientConfiguration
    {
        /// <summary>
        /// Only the two factory methods below can create a configuration. The defaults are a 100000
        /// ms (100 second) timeout, proxy use switched on and JSON as the only accepted media type.
        /// </summary>
        private SDataClientConfiguration()
        {
            ContentTypeNegotiation = new ContentTypeNegotiation();
            Timeout = 100000;
            UseProxy = true;
        }

        /// <summary>
        /// Sign-in with the identity of the current Windows user.
        /// </summary>
        public static SDataClientConfiguration CreateWithWindowsAuthentication()
        {
            // UserName stays null here, so SendAsync sends the current user's default credentials
            // and never builds a Basic header.
            return new SDataClientConfiguration { UseWindowsAuthentication = true };
        }

        /// <summary>
        /// Basic sign-in with the given name and password, sent with every request.
        /// </summary>
        public static SDataClientConfiguration CreateWithBasicAuthentication(string userName, SecureString password)
        {
            // The password stays a SecureString. SendAsync turns it into plain text again for each
            // request it sends.
            return new SDataClientConfiguration { UserName = userName, Password = password };
        }

        public bool UseWindowsAuthentication { get; private set; }

        public string UserName { get; private set; }

        public SecureString Password { get; private set; }

        public ContentTypeNegotiation ContentTypeNegotiation { get; private set; }

        /// <summary>
        /// Timeout of one request in milliseconds.
        /// </summary>
        public int Timeout { get; set; }

        public bool UseProxy { get; set; }
    }

    /// <summary>
    /// The media types a client accepts, in order of preference.
    /// </summary>
    public class ContentTypeNegotiation
    {
        /// <summary>
        /// A new negotiation accepts JSON alone, so the Accept header is never empty.
        /// </summary>
        private MediaType[] _mediaTypes = { MediaType.JSON };

        public void Set(params MediaType[] mediaTypes)
        {
            // An empty list is rejected with the same exception as null, so the stored array
            // always has at least one entry.
            if (mediaTypes == null || mediaTypes.Length == 0)
                throw new ArgumentNullException("mediaTypes");
            _mediaTypes = mediaTypes;
        }

        public IEnumerable<MediaType> MediaTypes
        {
            get { return _mediaTypes; }
        }

        /// <summary>
        /// The Accept header: the media types with falling quality values.
        /// </summary>
        public string ToAcceptHeader()
        {
            var parts = new List<string>();
            for (var i = 0; i < _mediaTypes.Length; i++)
            {
                // The first type carries no q value, and each later one loses 0.1. For three types
                // the result is "a, b;q=0.9, c;q=0.8". The value never drops below 0.1, however
                // long the list is.
                var q = 1.0 - i * 0.1;
                parts.Add(i == 0 ? MediaTypeNames.GetMediaType(_mediaTypes[i]) : string.Format(System.Globalization.CultureInfo.InvariantCulture, "{0};q={1:0.0}", MediaTypeNames.GetMediaType(_mediaTypes[i]), q < 0.1 ? 0.1 : q));
            }
            // Distinct removes only entries whose whole text is equal, for example repeated types
            // that both ended at q=0.1.
            return string.Join(", ", parts.Distinct());
        }
    }

    /// <summary>
    /// Sends SData requests over HTTP. HTTP error statuses come back as responses; a failed
    /// connection (refused, name not resolved, timed out, dropped) throws a
    /// <see cref="ServerConnectionException"/>, upon which callers may switch to another server.
    /// </summary>
    public class SDataClient
    {
        public SDataClient(SDataClientConfiguration configuration)
        {
            if (configuration == null) throw new ArgumentNullException("configuration");
            Configuration = configuration;
        }

        public SDataClientConfiguration Configuration { get; private set; }

        public async Task<SDataResponse> SendAsync(SDataBaseRequest request, CancellationToken cancellationToken)
        {
            if (request == null) throw new ArgumentNullException("request");

            var http = (HttpWebRequest)WebRequest.Create(request.Uri);
            http.Method = request.Method;
            // The same limit applies to getting the response and to each read or write on the
            // request and response streams.
            http.Timeout = Configuration.Timeout;
            http.ReadWriteTimeout = Configuration.Timeout;
            // A request's own Accept value replaces the negotiated header completely; it is not
            // merged with it.
            http.Accept = request.Accept ?? Configuration.ContentTypeNegotiation.ToAcceptHeader();
            http.AutomaticDecompression = DecompressionMethods.GZip | DecompressionMethods.Deflate;
            // Setting Proxy to null makes the request connect directly. Otherwise the default
            // proxy of WebRequest is used.
            if (!Configuration.UseProxy)
                http.Proxy = null;
            // Windows sign-in wins over a user name. The Basic header is sent with the first
            // request rather than after a challenge. For example, user "a" and password "b" encode
            // "a:b" as "YTpi".
            if (Configuration.UseWindowsAuthentication)
                http.UseDefaultCredentials = true;
            else if (Configuration.UserName != null)
                http.Headers[HttpRequestHeader.Authorization] = "Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes(Configuration.UserName + ":" + ToPlainText(Configuration.Password)));

            // Custom headers are written after Authorization, so a custom Authorization entry
            // replaces the Basic one.
            foreach (var header in request.CustomHeaders)
                http.Headers[header.Key] = header.Value;
            if (!string.IsNullOrEmpty(request.Language))
                http.Headers[HttpRequestHeader.AcceptLanguage] = request.Language;
            if (!string.IsNullOrEmpty(request.IfMatch))
                http.Headers[HttpRequestHeader.IfMatch] = request.IfMatch;
            if (!string.IsNullOrEmpty(request.IfNoneMatch))
                http.Headers[HttpRequestHeader.IfNoneMatch] = request.IfNoneMatch;

            // Cancelling the token aborts the request. Disposing the registration detaches it once
            // the send has finished.
            using (cancellationToken.Register(http.Abort))
            {
                try
                {
                    // A body is written with its exact length. A POST or PUT without a body still
                    // declares a length of zero.
                    if (request.Body != null)
                    {
                        http.ContentType = request.ContentType;
                        http.ContentLength = request.Body.Length;
                        using (var stream = await http.GetRequestStreamAsync().ConfigureAwait(false))
                            await stream.WriteAsync(request.Body, 0, request.Body.Length, cancellationToken).ConfigureAwait(false);
                    }
                    else if (request.Method == "POST" || request.Method == "PUT")
                        http.ContentLength = 0;

                    using (var response = (HttpWebResponse)await http.GetResponseAsync().ConfigureAwait(false))
                        return await SDataResponse.ReadAsync(request, response).ConfigureAwait(false);
                }
                catch (WebException ex) when (ex.Response is HttpWebResponse)
                {
                    using (var response = (HttpWebResponse)ex.Response)
                        return await SDataResponse.ReadAsync(request, response).ConfigureAwait(false);
                }
                catch (WebException ex) when (cancellationToken.IsCancellationRequested)
                {
                    throw new OperationCanceledException(ex.Message, ex, cancellationToken);
                }
                catch (WebException ex) when (IsConnectionFailure(ex.Status))
                {
                    throw new ServerConnectionException(request.Uri.ToString(), ex);
                }
            }
        }

        /// <summary>
        /// Only these transport failures count as a lost server. Statuses such as TrustFailure fall
        /// to default and stay plain WebExceptions.
        /// </summary>
        private static bool IsConnectionFailure(WebExceptionStatus status)
        {
            switch (status)
            {
                case WebExceptionStatus.ConnectFailure:
                case WebExceptionStatus.NameResolutionFailure:
                case WebExceptionStatus.ProxyNameResolutionFailure:
                case WebExceptionStatus.ConnectionClosed:
                case WebExceptionStatus.KeepAliveFailure:
                case WebExceptionStatus.ReceiveFailure:
                case WebExceptionStatus.SendFailure:
                case WebExceptionStatus.Timeout:
                    return true;
                default:
                    return false;
            }
        }

        private static string ToPlainText(SecureString value)
        {
            // A missing password yields an empty string, so the Basic credentials become "user:".
            if (value == null)
                return string.Empty;
            // The secret is copied into unmanaged memory and read into a managed string from
            // there. The finally block zeroes and frees that unmanaged copy even if the read
            // throws.
            var ptr = Marshal.SecureStringToGlobalAllocUnicode(value);
            try
            {
                return Marshal.PtrToStringUni(ptr);
            }
            finally
            {
                Marshal.ZeroFreeGlobalAllocUnicode(ptr);
            }
        }
    }
}
