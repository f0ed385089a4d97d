/*
 * Carries both the input and the results of one Request.Execute call. The constructor fills the
 * URL, method, body and credentials, and generates a GUID Id when none is given. Execute writes
 * the status, Location, headers and either ResponseData or LocalFile back into the same instance.
 * Derived properties answer whether Windows credentials are used, whether a blob file exists, and
 * what the Basic header value is.
 */
namespace Renlarex.Shared.ReportViewerControl {
    using System;
    using System.Collections.Generic;
    using System.IO;
    using System.Net;
    using System.Runtime.InteropServices;
    using System.Security;
    using System.Text;


    public class RequestInfo {
        public const string HttpMethodGet = "GET";
        public const string HttpMethodPut = "PUT";
        public const string HttpMethodPost = "POST";
        public const string HttpMethodDelete = "DELETE";


        public string Id { get; set; }

        /// <summary>
        /// Gets or sets the Application ID. This is sent as header parameter 'X-ApplicationId'
        /// on each data request.
        /// Default value: AppDesigner
        /// </summary>
        /// <value>The application identifier.</value>
        public string ApplicationId { get; set; }
        public IWebProxy Proxy { get; set; }
        public string User { get; set; }
        private Stream _responseData;
        public SecureString Password { get; set; }
        /// <summary>
        /// True whenever User is null or empty; the Password is then ignored.
        /// </summary>
        public bool UseIntegratedSecurity {
                get { return string.IsNullOrEmpty(this.User); }
        }
        public string Accept { get; set; }
        public string AcceptLanguage { get; set; }
        public string ContentType { get; set; }
        public string Url { get; set; }
        public string UserAgent { get; set; }
        public string HttpMethod { get; set; }

        /// <summary>
        /// The getter rewinds a MemoryStream on every read, so repeated readers start at byte 0.
        /// The setter disposes the previous stream, and its errors are swallowed, so a stream
        /// handed out earlier becomes unusable once a new value is set.
        /// </summary>
        public Stream ResponseData {
                get {
                        if (this._responseData is MemoryStream) {
                            this._responseData.Position = 0;
                        }

                        return this._responseData;
                }
                set {
                        if (this._responseData != null) {
                            try {
                                this._responseData.Dispose();
                            } catch { }
                        }
                        this._responseData = value;
                }
        }
        public Dictionary<string, string> RequestHeaders { get; set; }
        public Dictionary<string, string> ResponseHeaders { get; set; }
        public  byte[] RequestData { get; set; }
        public string Sender { get; set; }
        public Exception Ex { get; set; }

        public HttpStatusCode HttpStatusCode { get; set; }

        public string Location { get; set; }

        /// <summary>
        /// True only when LocalFile is set and the file still exists on disk; a deleted temp file
        /// makes it false.
        /// </summary>
        public bool IsLargeBlob {
                get { return !string.IsNullOrEmpty(this.LocalFile) && File.Exists(this.LocalFile); }
        }
        public string LocalFile { get; set; }

        /// <summary>
        /// HttpStatusCode starts as OK and the string fields start empty rather than null, until
        /// Execute overwrites them.
        /// </summary>
        public RequestInfo(string id, string url, string user, SecureString password, string httpMethod, byte[] requestData) {
            this.Location = string.Empty;
            this.HttpStatusCode = HttpStatusCode.OK;
            this.Sender = string.Empty;
            this.ContentType = string.Empty;
            this.AcceptLanguage = string.Empty;
            this.Accept = string.Empty;

            this.Id = id;
            this.Url = url;
            this.HttpMethod = httpMethod;
            this.RequestData = requestData;
            this.User = user;
            this.Password = password;

            if (string.IsNullOrEmpty(this.Id)) {
                this.Id = Guid.NewGuid().ToString(); 
            }
        }

        /// <summary>
        /// The value is UTF-8 "User:Password" in Base64; for example, User "a" and Password "b"
        /// give "a:b", which encodes to "YTpi". With no User the result is empty.
        /// </summary>
        internal string AuthenticationBase64String {
                get {
                        if (!string.IsNullOrEmpty(this.User)) {
                            return Convert.ToBase64String(Encoding.UTF8.GetBytes(this.User + ":" + SecureStringToString(this.Password)));
                        } else {
                            return string.Empty;
                        }
                }
        }


        /// <summary>
        /// Copies the SecureString into a BSTR, builds a managed string from it, and frees the BSTR
        /// in finally. A null input gives an empty string.
        /// </summary>
        internal static string SecureStringToString(System.Security.SecureString value) {
            if (value == null) return string.Empty;
            IntPtr valuePtr = IntPtr.Zero;
            try {
                valuePtr = Marshal.SecureStringToBSTR(value);
                return Marshal.PtrToStringBSTR(valuePtr);
            } finally {
                Marshal.FreeBSTR(valuePtr);
            }
        }
    }
}
