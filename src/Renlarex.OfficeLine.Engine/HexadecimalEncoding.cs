using System;
using System.Globalization;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Turns hexadecimal text (two digits per byte) into bytes.
    /// </summary>
    internal static class HexadecimalEncoding
    {
        public static byte[] CreateByteArray(string hexString)
        {
            return CreateByteArray(hexString, false);
        }

        /// <summary>
        /// With reverse the bytes come back in the opposite order, which turns a little-endian
        /// signature as the Windows crypto API writes it into the big-endian one .NET verifies.
        /// </summary>
        public static byte[] CreateByteArray(string hexString, bool reverse)
        {
            byte[] bytes = new byte[hexString.Length / 2];

            for (int i = 0; i < bytes.Length; i++)
            {
                bytes[i] = byte.Parse(hexString.Substring(i * 2, 2), NumberStyles.HexNumber, CultureInfo.InvariantCulture);
            }

            if (reverse)
            {
                Array.Reverse(bytes);
            }

            return bytes;
        }
    }
}
