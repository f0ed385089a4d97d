/*
 * Extension methods that protect strings with the Windows data protection API and move text
 * between plain strings, SecureString and base64 cipher text. They default to machine scope and
 * use no extra entropy. Text is turned into UTF-16 bytes before protection and read back as
 * UTF-16, so Encrypt pairs with Decrypt or DecryptSecure only when both use the same scope.
 * Unmanaged copies of SecureString contents are zeroed and freed in finally blocks.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;
using System.Security.Cryptography;

namespace Renlarex.Core.Security
{
    public static class SecurityExtensions
    {
        private const DataProtectionScope Scope = DataProtectionScope.LocalMachine;

        /// <summary>
        /// Machine scope means any account on the same computer can decrypt the result.
        /// </summary>
        public static string Encrypt(this string plainText)
        {
            return plainText.Encrypt(DataProtectionScope.LocalMachine);
        }

        public static string Encrypt(this string plainText, DataProtectionScope scope)
        {
            if (plainText == null)
            {
                throw new ArgumentNullException("plainText");
            }
            var entropy = (byte[])null;
            // The cipher text is the base64 form of the protected UTF-16 bytes. An empty string is
            // accepted and still yields cipher text.
            return Convert.ToBase64String(ProtectedData.Protect(Encoding.Unicode.GetBytes(plainText), entropy, scope));
        }
        public static string Decrypt(this string cipher)
        {
            return cipher.Decrypt(DataProtectionScope.LocalMachine);
        }
        public static string Decrypt(this string cipher, DataProtectionScope scope)
        {
            if (cipher == null)
            {
                throw new ArgumentNullException("cipher");
            }
            var entropy = (byte[])null;
            // Input that is not valid base64, or data protected in another scope or on another
            // machine, makes these library calls throw.
            var data = ProtectedData.Unprotect(Convert.FromBase64String(cipher), entropy, scope);
            return Encoding.Unicode.GetString(data);
        }
        public static string Encrypt(this SecureString value)
        {
            return value.Encrypt(DataProtectionScope.LocalMachine);
        }
        public static string Encrypt(this SecureString value, DataProtectionScope scope)
        {
            if (value == null)
            {
                throw new ArgumentNullException("value");
            }
            // The unmanaged buffer holds the characters as UTF-16. Only value.Length characters
            // are copied, which leaves out the terminating null.
            var ptr = Marshal.SecureStringToCoTaskMemUnicode(value);
            try
            {
                var data = new char[value.Length];
                Marshal.Copy(ptr, data, 0, value.Length);
                var entropy = (byte[])null;
                return Convert.ToBase64String(ProtectedData.Protect(Encoding.Unicode.GetBytes(data), entropy, scope));
            }
            finally
            {
                Marshal.ZeroFreeCoTaskMemUnicode(ptr);
            }
        }

        public static SecureString DecryptSecure(this string cipher)
        {
            return cipher.DecryptSecure(DataProtectionScope.LocalMachine);
        }

        public static SecureString DecryptSecure(this string cipher, DataProtectionScope scope)
        {
            if (cipher == null)
            {
                throw new ArgumentNullException("cipher");
            }
            var entropy = (byte[])null;
            var data = ProtectedData.Unprotect(Convert.FromBase64String(cipher), entropy, scope);
            var result = new SecureString();
            var charCount = Encoding.Unicode.GetCharCount(data);
            // In UTF-16 each character here takes two bytes, so 6 bytes give 3 characters and a
            // bytesPerChar of 2. An empty payload gives zero characters, and the check avoids a
            // division by zero.
            var bytesPerChar = charCount == 0 ? 0 : data.Length / charCount;
            for (var i = 0; i < charCount; i++)
            {
                // Each character is decoded from its own byte slice and appended one at a time, so
                // no full managed string of the secret is built.
                result.AppendChar(Encoding.Unicode.GetChars(data, i * bytesPerChar, bytesPerChar)[0]);
            }
            // Made read-only, so callers cannot append to the result.
            result.MakeReadOnly();
            return result;
        }

        public static SecureString ToSecureString(this IEnumerable<char> value)
        {
            if (value == null)
            {
                throw new ArgumentNullException("value");
            }
            var secureString = new SecureString();
            // The sequence is materialized once, so it is enumerated only a single time.
            var chars = value.ToArray();
            for (var i = 0; i < chars.Length; i++)
            {
                secureString.AppendChar(chars[i]);
            }
            secureString.MakeReadOnly();
            return secureString;
        }

        public static string Unwrap(this SecureString value)
        {
            if (value == null)
            {
                throw new ArgumentNullException("value");
            }
            var ptr = Marshal.SecureStringToCoTaskMemUnicode(value);
            try
            {
                // Reads up to the null terminator into an ordinary managed string, which then
                // holds the secret as plain text.
                return Marshal.PtrToStringUni(ptr);
            }
            finally
            {
                Marshal.ZeroFreeCoTaskMemUnicode(ptr);
            }
        }

        public static bool IsNullOrEmpty(this SecureString value)
        {
            return value == null || value.Length == 0;
        }

        /// <summary>
        /// Two nulls match, and two empty strings match. Otherwise the UTF-16 code units are
        /// compared two bytes at a time; for example, "ab" against "ac" agrees at offset 0 and
        /// fails at offset 2.
        /// </summary>
        public static bool Matches(this SecureString value, SecureString other)
        {
            if (value == null && other == null)
            {
                return true;
            }
            if (value == null || other == null)
            {
                return false;
            }
            if (value.Length != other.Length)
            {
                return false;
            }
            if (value.Length == 0 && other.Length == 0)
            {
                return true;
            }
            var ptrThis = Marshal.SecureStringToCoTaskMemUnicode(value);
            var ptrOther = Marshal.SecureStringToCoTaskMemUnicode(other);
            try
            {
                var charThis = (short)1;
                var charOther = (short)1;
                var bytesProcessed = 0;
                // Equal lengths were checked above, so both terminators are reached at the same
                // offset, and the loop ends on two equal zero values.
                while (charThis != 0 && charOther != 0)
                {
                    charThis = Marshal.ReadInt16(ptrThis, bytesProcessed);
                    charOther = Marshal.ReadInt16(ptrOther, bytesProcessed);
                    if (charThis != charOther)
                    {
                        return false;
                    }
                    bytesProcessed += 2;
                }
                return true;
            }
            finally
            {
                Marshal.ZeroFreeCoTaskMemUnicode(ptrThis);
                Marshal.ZeroFreeCoTaskMemUnicode(ptrOther);
            }
        }
    }
}
