using System;
using System.IO;
using System.Net;

namespace Renlarex.Shared.SData.Client
{
    /// <summary>
    /// A plain HTTP request: method, address and timeout in milliseconds.
    /// </summary>
    public class HttpRequest
    {
        public HttpRequest()
        {
            Method = "GET";
            Timeout = 100 * 1000;
        }

        public string Method { get; set; }

        public Uri Uri { get; set; }

        public int Timeout { get; set; }
    }

    /// <summary>
    /// Status and body of an answered request. The body is read completely, so it stays readable
    /// after the connection is closed.
    /// </summary>
    public class HttpResponse
    {
        internal HttpResponse(HttpStatusCode httpStatus, Stream rawContentStream)
        {
            HttpStatus = httpStatus;
            RawContentStream = rawContentStream;
        }

        public HttpStatusCode HttpStatus { get; private set; }

        public Stream RawContentStream { get; private set; }
    }

    /// <summary>
    /// Sends an <see cref="HttpRequest"/>. An answer with an error status is returned like any
    /// other; only a failed connection throws.
    /// </summary>
    public class HttpService
    {
        public HttpResponse Send(HttpRequest request)
        {
            if (request == null)
                throw new ArgumentNullException(nameof(request));

            var webRequest = (HttpWebRequest)WebRequest.Create(request.Uri);
            webRequest.Method = request.Method;
            webRequest.Timeout = request.Timeout;

            HttpWebResponse webResponse;
            try
            {
                webResponse = (HttpWebResponse)webRequest.GetResponse();
            }
            catch (WebException ex) when (ex.Response is HttpWebResponse)
            {
                webResponse = (HttpWebResponse)ex.Response;
            }

            using (webResponse)
            {
                var content = new MemoryStream();
                using (var responseStream = webResponse.GetResponseStream())
                {
                    responseStream?.CopyTo(content);
                }

                content.Position = 0;
                return new HttpResponse(webResponse.StatusCode, content);
            }
        }
    }
}
