/*
 * Sends one HTTP call described by a RequestInfo and writes the outcome back into that same
 * object. Execute clears earlier results, builds an HttpWebRequest from the RequestInfo's
 * credentials, headers, proxy and body, then stores the status, Location, content type, headers
 * and body. A 200 response for a URL containing "/blob/" is instead gunzipped by DecompressStream
 * into a temp file named in LocalFile. Failures become field values rather than exceptions, and
 * UseProxy reads a registry value that can force a direct connection.
 */
namespace Renlarex.Shared.ReportViewerControl {
    using System;
    using System.Collections.Generic;
    using System.Collections.Specialized;
    using System.IO;
    using System.Net;
    using System.Net.Security;
    using System.Security;
    using System.Security.Cryptography.X509Certificates;

    using Renlarex.Core.Logging;
    using Renlarex.Settings.OfficeLine;
    using static Renlarex.Settings.OfficeLine.ConfigurationService;


    internal class Request {

        /// <summary>
        /// Each construction replaces the process-wide ServicePointManager callback, so every
        /// HttpWebRequest in the AppDomain, not only this one, accepts a server certificate only
        /// when there are no SSL policy errors.
        /// </summary>
        public Request() {
            ServicePointManager.ServerCertificateValidationCallback = ((sender2, certificate, chain, sslPolicyErrors) => sslPolicyErrors == SslPolicyErrors.None);
        }

        /// <summary>
        /// Never throws; on return either HttpStatusCode holds the server status, or it is
        /// InternalServerError with Ex set when no response, or no whole body, was received.
        /// </summary>
        public void Execute(RequestInfo requestInfo) {
            try {
                // Clearing results first keeps data from an earlier Execute on the same
                // RequestInfo out of this call. Setting ResponseData to null also disposes the old
                // stream through the property setter.
                requestInfo.Ex = null;
                requestInfo.Location = string.Empty;
                requestInfo.ResponseData = null;
                requestInfo.ResponseHeaders = null;

                // Headers are gathered in a dictionary, so a key repeated in RequestHeaders makes
                // Add throw ArgumentException. An example is a second Authorization when User is
                // set. The outer catch then records InternalServerError and Ex.
                var headers = new Dictionary<string, string>();
                if (!string.IsNullOrEmpty(requestInfo.AcceptLanguage)) {
                    headers.Add("Accept-Language", requestInfo.AcceptLanguage);
                }
                var hRequest = (HttpWebRequest) WebRequest.Create(requestInfo.Url);

                // An empty User means the process's default credentials. Otherwise the Basic
                // header is added explicitly, and because PreAuthenticate is off, that header is
                // what sends the credentials on the first request.
                if (requestInfo.UseIntegratedSecurity) {
                    hRequest.Credentials = CredentialCache.DefaultCredentials;
                } else {
                    headers.Add("Authorization", "Basic " + requestInfo.AuthenticationBase64String);
                    hRequest.Credentials = new NetworkCredential(requestInfo.User, requestInfo.Password);
                }

                hRequest.PreAuthenticate = false;

                hRequest.Method = requestInfo.HttpMethod;
                // Both values are milliseconds: 7200 * 1000 = 7,200,000 ms, which is two hours.
                hRequest.Timeout = 7200 * 1000;
                hRequest.ReadWriteTimeout = 7200 * 1000;
                hRequest.KeepAlive = true;
                hRequest.ProtocolVersion = HttpVersion.Version11;

                if (requestInfo.Proxy != null) {
                    hRequest.Proxy = requestInfo.Proxy;
                }

                // A Proxy on the RequestInfo replaces the default one, but when UseProxy is false
                // this null wins over both and the request connects directly.
                if (UseProxy() == false) {
                    hRequest.Proxy = null;
                }

                if (requestInfo.RequestHeaders != null) {
                    foreach (var rh in requestInfo.RequestHeaders) {
                        headers.Add(rh.Key, rh.Value);
                    }
                }
                foreach (var pair in headers) {
                    hRequest.Headers.Add(pair.Key, pair.Value);
                }

                hRequest.UserAgent = requestInfo.UserAgent;
                hRequest.Accept = requestInfo.Accept;

                if (string.IsNullOrEmpty(requestInfo.ApplicationId)) {
                    requestInfo.ApplicationId = "AppDesigner";
                }

                hRequest.Headers.Add("X-ApplicationId", requestInfo.ApplicationId);

                // ContentLength has to be set before GetRequestStream. RequestData is nulled after
                // writing, so executing the same RequestInfo again sends no body.
                if (requestInfo.RequestData != null) {
                    hRequest.ContentType = requestInfo.ContentType;
                    hRequest.ContentLength = requestInfo.RequestData.Length;
                    var hReqStream = hRequest.GetRequestStream();

                    hReqStream.Write(requestInfo.RequestData, 0, requestInfo.RequestData.Length);
                    hReqStream.Close();
                    hReqStream.Dispose();
                    requestInfo.RequestData = null;
                }


                HttpWebResponse hWebResponse = null;
                // GetResponse throws WebException for 4xx and 5xx statuses, so those go to the
                // handler below instead of the switch.
                hWebResponse = (HttpWebResponse) hRequest.GetResponse();

                requestInfo.HttpStatusCode = hWebResponse.StatusCode;
                // The lookup ignores case and gives null when no Location header came back.
                // ContentType is overwritten with the response's type, which a reused RequestInfo
                // then sends on its next request.
                requestInfo.Location = hWebResponse.Headers["location"];
                requestInfo.ContentType = hWebResponse.ContentType;



                // Only 200, 201 and 202 count as success. Another status that does not throw, such
                // as 204, closes the response and throws ApplicationException with the status
                // description, which becomes InternalServerError.
                switch (hWebResponse.StatusCode) {
                    case HttpStatusCode.Accepted:
                    case HttpStatusCode.Created:
                    case HttpStatusCode.OK:
                        requestInfo.ResponseHeaders = new Dictionary<string, string>();
                        if (hWebResponse.Headers != null) {
                            // The int indexer of NameValueCollection joins all values of a
                            // repeated header with commas. ContainsKey keeps the first entry if a
                            // key appears twice.
                            for (var i = 0; i < hWebResponse.Headers.Count; i++) {
                                var hKey = hWebResponse.Headers.Keys[i];
                                var hVal = ((NameValueCollection) hWebResponse.Headers)[i];
                                if (!requestInfo.ResponseHeaders.ContainsKey(hKey)) {
                                    requestInfo.ResponseHeaders.Add(hKey, hVal);
                                }
                            }
                        }

                        // for Large Blob get the response data as a file
                        requestInfo.LocalFile = string.Empty;
                        requestInfo.ResponseData = null;
                        // The URL is lowercased, so ".../Blob/42" qualifies when the status is
                        // 200, while a 201 for it is buffered in memory. If gunzipping fails, the
                        // outer catch records the error and ResponseData stays null.
                        if (hWebResponse.StatusCode.Equals(HttpStatusCode.OK) && requestInfo.Url.ToLower().Contains("/blob/")) {
                            requestInfo.LocalFile = Constants.CreateRptTmpFileName();

                            if (File.Exists(requestInfo.LocalFile)) {
                                File.Delete(requestInfo.LocalFile);
                            }

                            using (var file = new FileStream(requestInfo.LocalFile, FileMode.Create)) {
                                DecompressStream(hWebResponse.GetResponseStream(), file);

                                file.Close();
                                file.Dispose();
                            }
                        } else {
                            // A failed copy turns the server's success status into
                            // InternalServerError with Ex set, though ResponseHeaders stay filled.
                            try {
                                requestInfo.ResponseData = new MemoryStream();
                                hWebResponse.GetResponseStream().CopyTo(requestInfo.ResponseData);
                                requestInfo.ResponseData.Position = 0;
                            } catch (Exception ex) {
                                TraceLog.Logger.LogError("Cannot copy response stream!"); 
                                TraceLog.Logger.LogError(ex);
                                requestInfo.HttpStatusCode = HttpStatusCode.InternalServerError;
                                requestInfo.Ex = ex;
                            }
                        }

                        try {
                            hWebResponse.Close();
                            hWebResponse.Dispose();
                        } catch (Exception ex) {
                            TraceLog.Logger.LogError("Cannot close and dispose main response!");
                            TraceLog.Logger.LogError(ex);
                        }

                        break;
                    default:
                        var statusDescription = hWebResponse.StatusDescription;
                        hWebResponse.Close();
                        throw new ApplicationException(statusDescription);
                }
            } catch (WebException webEx) {
                // A non-null Response means the server answered with an error status, such as 404;
                // its status and body are kept and Ex stays null. A null Response means no answer,
                // for example a timeout or a refused connection.
                var webResponse = (HttpWebResponse) webEx.Response;
                if (webResponse != null) {
                    requestInfo.HttpStatusCode = webResponse.StatusCode;


                    try {
                        requestInfo.ResponseData = new MemoryStream();
                        webResponse.GetResponseStream().CopyTo(requestInfo.ResponseData);
                        requestInfo.ResponseData.Position = 0;
                    } catch (Exception ex) {
                        TraceLog.Logger.LogError("Cannot copy error response stream!");
                        TraceLog.Logger.LogError(ex);
                    }

                    try {
                        webResponse.Close();
                        webResponse.Dispose();
                    } catch (Exception ex) {
                        TraceLog.Logger.LogError("Cannot close and dispose error response!");
                        TraceLog.Logger.LogError(ex);
                    }
                } else {
                    requestInfo.HttpStatusCode = HttpStatusCode.InternalServerError;
                    requestInfo.Ex = webEx;
                }
            } catch (Exception ex) {
                requestInfo.HttpStatusCode = HttpStatusCode.InternalServerError;
                requestInfo.Ex = ex;
            }
        }



        /// <summary>
        /// Gunzips input into output in 8192-byte chunks, then rewinds output, so output must be
        /// seekable. Disposing the GZipStream also closes input.
        /// </summary>
        public static void DecompressStream(Stream input, Stream output) {
            using (var stream = new System.IO.Compression.GZipStream(input, System.IO.Compression.CompressionMode.Decompress)) {
                const int size = 8192;
                var buffer = new byte[size];
                int read;
                while ((read = stream.Read(buffer, 0, buffer.Length)) > 0) {
                    output.Write(buffer, 0, read);
                }

                stream.Close();
                stream.Dispose();
            }
            output.Seek(0, SeekOrigin.Begin);
        }

        /// <summary>
        /// Reads the Int32 value Proxy_Benutzen under SData from the remote registry. Only 0
        /// disables the proxy.
        /// </summary>
        private static bool UseProxy() {
            return ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValueInt32("SData", "Proxy_Benutzen", 1) != 0;
        }
    }
}
