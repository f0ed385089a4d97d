/*
 * Interop declarations for the Windows HTTP Server API service configuration: a version pair, the
 * config-id and query-type enums, and sequential structs for SSL bindings and URL reservations.
 * Native code reads these fields by position and size, so reordering, inserting or changing the
 * type of a field breaks marshaling.
 */
namespace Renlarex.Shared.Web.Configuration
{
    using System;
    using System.Security.Principal;
    using System.Runtime.InteropServices;

    #region HTTPAPI AP Configuration - Functions for working with service, SSL and node configuration (149)


    /// <summary>
    /// Two 16-bit numbers laid out back to back, major first.
    /// </summary>
    [StructLayoutAttribute(LayoutKind.Sequential)]
    internal struct HTTPAPI_VERSION
    {
        internal System.UInt16 HttpApiMajorVersion;

        internal System.UInt16 HttpApiMinorVersion;
    }


    /// <summary>
    /// The members take the values 0 to 3 in order; the native API reads these numbers, so
    /// inserting a member shifts every value after it.
    /// </summary>
    internal enum HTTP_SERVICE_CONFIG_ID
    {
        HttpServiceConfigIPListenList,

        HttpServiceConfigSSLCertInfo,

        HttpServiceConfigUrlAclInfo,

        HttpServiceConfigMax,
    }

    /// <summary>
    /// Exact asks for one matching record, while Next walks through the records by the index held
    /// in the query's token field.
    /// </summary>
    internal enum HTTP_SERVICE_CONFIG_QUERY_TYPE
    {
        HttpServiceConfigQueryExact,

        HttpServiceConfigQueryNext,

        HttpServiceConfigQuery
    }

    [StructLayoutAttribute(LayoutKind.Sequential)]
    internal struct HTTP_SERVICE_CONFIG_SSL_KEY
    {
        /// <summary>
        /// Points to an unmanaged socket address such as SOCKADDR; the caller allocates that memory
        /// and keeps it valid for the whole call.
        /// </summary>
        internal System.IntPtr pIpPort;   //sockaddr
    }

    [StructLayoutAttribute(LayoutKind.Sequential)]
    internal struct HTTP_SERVICE_CONFIG_SSL_PARAM
    {

        /// <summary>
        /// Byte length of the certificate hash that pSslHash points to.
        /// </summary>
        internal System.UInt32 SslHashLength;


        internal System.IntPtr pSslHash;

        internal System.Guid AppId;

        /// <summary>
        /// Marshaled as a pointer to a UTF-16 string.
        /// </summary>
        [System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)]
        internal string pSslCertStoreName;

        internal System.UInt32 DefaultCertCheckMode;

        internal System.UInt32 DefaultRevocationFreshnessTime;

        internal System.UInt32 DefaultRevocationUrlRetrievalTimeout;


        internal System.String pDefaultSslCtlIdentifier;

        internal System.String pDefaultSslCtlStoreName;

        internal System.UInt32 DefaultFlags;
    }

    [StructLayoutAttribute(LayoutKind.Sequential)]
    internal struct HTTP_SERVICE_CONFIG_SSL_QUERY
    {
        internal HTTP_SERVICE_CONFIG_QUERY_TYPE QueryDesc;

        internal HTTP_SERVICE_CONFIG_SSL_KEY KeyDesc;

        /// <summary>
        /// Record index used with the Next query type; zero starts at the first record.
        /// </summary>
        internal System.UInt32 dwToken;
    }

    /// <summary>
    /// Key and parameters passed together when an SSL binding is set; KeyDesc must stay first to
    /// match the native layout.
    /// </summary>
    [StructLayoutAttribute(LayoutKind.Sequential)]
    internal struct HTTP_SERVICE_CONFIG_SSL_SET
    {
        internal HTTP_SERVICE_CONFIG_SSL_KEY KeyDesc;

        internal HTTP_SERVICE_CONFIG_SSL_PARAM ParamDesc;
    }

    [StructLayoutAttribute(LayoutKind.Sequential)]
    internal struct HTTP_SERVICE_CONFIG_URLACL_QUERY
    {
        /// <summary>
        /// The type of query to have more information
        /// <para>0 = HttpServiceConfigQueryExact</para>
        /// <para>1 = HttpServiceConfigQueryNext</para>
        /// <para>2 = HttpServiceConfigQuery</para>
        /// </summary>
        public HTTP_SERVICE_CONFIG_QUERY_TYPE QueryDesc;

        /// <summary>
        /// Contains the URl we would like to check
        /// </summary>
        public HTTP_SERVICE_CONFIG_URLACL_KEY KeyDesc;

        /// <summary>
        /// Record index for the Next query type, declared here as a signed int where the SSL query
        /// uses UInt32; both are 32 bits wide.
        /// </summary>
        public int dwToken;
    }

    [StructLayoutAttribute(LayoutKind.Sequential)]
    internal struct HTTP_SERVICE_CONFIG_URLACL_SET
    {
        internal HTTP_SERVICE_CONFIG_URLACL_KEY KeyDesc;

        internal HTTP_SERVICE_CONFIG_URLACL_PARAM ParamDesc;

    }
    #endregion
}
