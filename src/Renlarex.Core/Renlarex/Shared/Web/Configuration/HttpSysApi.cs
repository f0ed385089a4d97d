namespace Renlarex.Shared.Web.Configuration
{
    using System;
    using System.ComponentModel;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Key of a namespace reservation: the URL prefix.
    /// </summary>
    [StructLayoutAttribute(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
    internal struct HTTP_SERVICE_CONFIG_URLACL_KEY
    {
        [MarshalAs(UnmanagedType.LPWStr)]
        internal string pUrlPrefix;
    }

    /// <summary>
    /// Parameter of a namespace reservation: the SDDL security descriptor.
    /// </summary>
    [StructLayoutAttribute(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
    internal struct HTTP_SERVICE_CONFIG_URLACL_PARAM
    {
        [MarshalAs(UnmanagedType.LPWStr)]
        internal string pStringSecurityDescriptor;
    }

    /// <summary>
    /// Win32 codes returned by the HTTP Server API.
    /// </summary>
    internal static class NativeMethods
    {
        internal const int ERROR_SUCCESS = 0;
        internal const int ERROR_INSUFFICIENT_BUFFER = 122;
        internal const int ERROR_NO_MORE_ITEMS = 259;
    }

    /// <summary>
    /// The configuration functions of httpapi.dll (namespace reservations and SSL bindings).
    /// </summary>
    internal static class HttpSysApi
    {
        private const string HttpApi = "httpapi.dll";

        [DllImport(HttpApi, SetLastError = true)]
        internal static extern uint HttpInitialize(HTTPAPI_VERSION version, uint flags, IntPtr pReserved);

        [DllImport(HttpApi, SetLastError = true)]
        internal static extern uint HttpTerminate(uint flags, IntPtr pReserved);

        [DllImport(HttpApi, SetLastError = true, EntryPoint = "HttpSetServiceConfiguration")]
        internal static extern uint HttpSetUrlAclConfiguration(IntPtr serviceIntPtr, HTTP_SERVICE_CONFIG_ID configId,
            ref HTTP_SERVICE_CONFIG_URLACL_SET pConfigInformation, int configInformationLength, IntPtr pOverlapped);

        [DllImport(HttpApi, SetLastError = true, EntryPoint = "HttpDeleteServiceConfiguration")]
        internal static extern uint HttpDeleteUrlAclConfiguration(IntPtr serviceIntPtr, HTTP_SERVICE_CONFIG_ID configId,
            ref HTTP_SERVICE_CONFIG_URLACL_SET pConfigInformation, int configInformationLength, IntPtr pOverlapped);

        [DllImport(HttpApi, SetLastError = true, EntryPoint = "HttpQueryServiceConfiguration")]
        internal static extern int HttpQueryUrlAclConfiguration(IntPtr serviceIntPtr, HTTP_SERVICE_CONFIG_ID configId,
            IntPtr pInputConfigInfo, int inputConfigInfoLength, IntPtr pOutputConfigInfo, int outputConfigInfoLength,
            out int pReturnLength, IntPtr pOverlapped);

        [DllImport(HttpApi, SetLastError = true, EntryPoint = "HttpQueryServiceConfiguration")]
        internal static extern int HttpQuerySslConfiguration(IntPtr serviceIntPtr, HTTP_SERVICE_CONFIG_ID configId,
            ref HTTP_SERVICE_CONFIG_SSL_QUERY pInputConfigInfo, int inputConfigInfoLength, IntPtr pOutputConfigInfo,
            int outputConfigInfoLength, out int pReturnLength, IntPtr pOverlapped);

        /// <summary>
        /// The system text for a Win32 error code.
        /// </summary>
        internal static string GetWin32ErrorMessage(uint errorCode)
        {
            return new Win32Exception((int)errorCode).Message;
        }
    }

    /// <summary>
    /// An error of the http.sys configuration.
    /// </summary>
    [Serializable]
    public class HttpConfigException : Exception
    {
        public HttpConfigException(string message)
            : base(message)
        {
        }
    }

    /// <summary>
    /// The machine's names as used for SSL certificates.
    /// </summary>
    public static class HttpConfigEnvironment
    {
        /// <summary>
        /// True when the machine belongs to a DNS domain, so it has a full DNS name.
        /// </summary>
        public static bool HasDnsName
        {
            get { return !string.IsNullOrEmpty(DnsName); }
        }

        /// <summary>
        /// The fully qualified DNS name (host.domain), or null when the machine has no domain.
        /// </summary>
        public static string DnsName
        {
            get
            {
                var properties = System.Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties();
                if (string.IsNullOrEmpty(properties.DomainName))
                    return null;
                return properties.HostName + "." + properties.DomainName;
            }
        }
    }
}
