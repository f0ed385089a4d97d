/*
 * Sequential interop layouts for socket addresses, with the port and address split into single
 * bytes so that each byte sits at its exact wire position without any byte-order conversion.
 */
namespace Renlarex.Shared.Web.Configuration
{
    using System;
    using System.Security.Principal;
    using System.Runtime.InteropServices;

    #region sockaddr
    [StructLayoutAttribute(LayoutKind.Sequential)]
    internal struct SOCKADDR
    {
        internal System.UInt16 sa_family;

        /// <summary>
        /// Ports are in network byte order, high byte first: port 443 is 0x01BB, so sa_port_01
        /// holds 0x01 and sa_port_02 holds 0xBB.
        /// </summary>
        internal System.Byte sa_port_01;

        internal System.Byte sa_port_02;

        internal System.Byte sa_data_01;

        internal System.Byte sa_data_02;

        internal System.Byte sa_data_03;

        internal System.Byte sa_data_04;

        internal System.Int64 sa_data_long1;

        internal System.Int64 sa_data_long2;
    }

    /// <summary>
    /// Adds up to the 28-byte sockaddr_in6 layout: family, two port bytes, flow info, sixteen
    /// address bytes and the scope id.
    /// </summary>
    [StructLayoutAttribute(LayoutKind.Sequential)]
    internal struct SOCKADDR_IN6
    {
        internal System.UInt16 sin6_family;

        internal System.Byte sin6_port_01;

        internal System.Byte sin6_port_02;

        internal System.UInt32 sin6_flowinfo;

        internal System.Byte sin6_addr_01;

        internal System.Byte sin6_addr_02;

        internal System.Byte sin6_addr_03;

        internal System.Byte sin6_addr_04;

        internal System.Byte sin6_addr_05;

        internal System.Byte sin6_addr_06;

        internal System.Byte sin6_addr_07;

        internal System.Byte sin6_addr_08;

        internal System.Byte sin6_addr_09;

        internal System.Byte sin6_addr_10;

        internal System.Byte sin6_addr_11;

        internal System.Byte sin6_addr_12;

        internal System.Byte sin6_addr_13;

        internal System.Byte sin6_addr_14;

        internal System.Byte sin6_addr_15;

        internal System.Byte sin6_addr_16;

        internal System.UInt32 sin6_scope_id;
    }
    #endregion
}
