/*
 * Lists the SSL certificate bindings of http.sys as immutable CertificateSslBindingItem objects.
 * Query walks the bindings by index inside one HttpSysSession. Each index takes two calls to
 * HttpQueryServiceConfiguration: one that sizes the buffer and one that fills unmanaged memory.
 * ToItem copies the native structure and its socket address into managed values before that memory
 * is freed.
 */
namespace Renlarex.Shared.Web.Configuration
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.InteropServices;

    /// <summary>
    /// An SSL certificate binding of http.sys (address, port, certificate hash, application).
    /// </summary>
    public class CertificateSslBindingItem
    {
        public CertificateSslBindingItem(string ipAddress, int port, byte[] certificateHash, string certificateStoreName, Guid appId)
        {
            IpAddress = ipAddress;
            Port = port;
            CertificateHash = certificateHash;
            CertificateStoreName = certificateStoreName;
            AppId = appId;
        }

        public string IpAddress { get; private set; }

        public int Port { get; private set; }

        public byte[] CertificateHash { get; private set; }

        public string Thumbprint
        {
            // Hex digits of the hash with BitConverter's dashes removed; for example, bytes 0xAB,
            // 0x01 give "AB01". The value is null when no hash was copied.
            get { return CertificateHash == null ? null : BitConverter.ToString(CertificateHash).Replace("-", string.Empty); }
        }

        public string CertificateStoreName { get; private set; }

        public Guid AppId { get; private set; }
    }

    /// <summary>
    /// Reads the SSL certificate bindings of http.sys.
    /// </summary>
    public static class CertificateSslBinding
    {
        /// <summary>
        /// Lists all SSL bindings, token by token, until the API reports no more items.
        /// </summary>
        public static IEnumerable<CertificateSslBindingItem> Query()
        {
            var result = new List<CertificateSslBindingItem>();
            using (new HttpSysSession())
            {
                // With HttpServiceConfigQueryNext, dwToken is a zero-based index into the binding
                // list, starting at 0.
                var query = new HTTP_SERVICE_CONFIG_SSL_QUERY
                {
                    QueryDesc = HTTP_SERVICE_CONFIG_QUERY_TYPE.HttpServiceConfigQueryNext
                };

                while (true)
                {
                    int returnLength;
                    var retVal = HttpSysApi.HttpQuerySslConfiguration(IntPtr.Zero,
                        HTTP_SERVICE_CONFIG_ID.HttpServiceConfigSSLCertInfo,
                        ref query, Marshal.SizeOf(query), IntPtr.Zero, 0, out returnLength, IntPtr.Zero);

                    // The first call passes no buffer, only to learn returnLength. Past the last
                    // index ERROR_NO_MORE_ITEMS ends the loop, and any code but
                    // ERROR_INSUFFICIENT_BUFFER throws.
                    if (retVal == NativeMethods.ERROR_NO_MORE_ITEMS)
                        break;
                    if (retVal != NativeMethods.ERROR_INSUFFICIENT_BUFFER)
                        throw new HttpConfigException(HttpSysApi.GetWin32ErrorMessage((uint)retVal));

                    var buffer = Marshal.AllocHGlobal(returnLength);
                    try
                    {
                        retVal = HttpSysApi.HttpQuerySslConfiguration(IntPtr.Zero,
                            HTTP_SERVICE_CONFIG_ID.HttpServiceConfigSSLCertInfo,
                            ref query, Marshal.SizeOf(query), buffer, returnLength, out returnLength, IntPtr.Zero);
                        // Only a successful second call adds an item, and other results are
                        // skipped. ToItem reads through pointers returned in this buffer, so it
                        // must run before FreeHGlobal.
                        if (retVal == NativeMethods.ERROR_SUCCESS)
                            result.Add(ToItem((HTTP_SERVICE_CONFIG_SSL_SET)Marshal.PtrToStructure(buffer, typeof(HTTP_SERVICE_CONFIG_SSL_SET))));
                    }
                    finally
                    {
                        Marshal.FreeHGlobal(buffer);
                    }
                    // The index advances after every entry, whether it was added or skipped.
                    query.dwToken++;
                }
            }
            return result;
        }

        private static CertificateSslBindingItem ToItem(HTTP_SERVICE_CONFIG_SSL_SET set)
        {
            var address = (SOCKADDR)Marshal.PtrToStructure(set.KeyDesc.pIpPort, typeof(SOCKADDR));
            // the port is stored high byte first
            var port = (address.sa_port_01 << 8) | address.sa_port_02;
            var ipAddress = string.Format("{0}.{1}.{2}.{3}", address.sa_data_01, address.sa_data_02, address.sa_data_03, address.sa_data_04);

            byte[] hash = null;
            // A hash is copied only when both pointer and length are set; otherwise Thumbprint is
            // null too.
            if (set.ParamDesc.pSslHash != IntPtr.Zero && set.ParamDesc.SslHashLength > 0)
            {
                hash = new byte[set.ParamDesc.SslHashLength];
                Marshal.Copy(set.ParamDesc.pSslHash, hash, 0, hash.Length);
            }

            return new CertificateSslBindingItem(ipAddress, port, hash, set.ParamDesc.pSslCertStoreName, set.ParamDesc.AppId);
        }
    }
}
