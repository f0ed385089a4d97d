/*
 * Hashes strings with an algorithm chosen by HashType and returns the digest as lowercase
 * hexadecimal; ToSha512Hash is the shortcut for SHA-512. The algorithm object is created for each
 * call and disposed right after use.
 */
using System.Security.Cryptography;
using System.Text;

namespace Renlarex.Core.Security
{
    public class Hash
    {
        #region Ctors and Dtors

        public Hash(HashType hashType)
        {
            _hashType = hashType;
        }

        #endregion

        #region Class methods

        public static string ToSha512Hash(string valueToHash)
        {
            return new Hash(HashType.SHA512).ToHash(valueToHash);
        }

        #endregion Class methods

        #region Private Methods

        private HashAlgorithm GetAlgorithm()
        {
            switch (_hashType)
            {
                case HashType.SHA256:
                    return SHA256Managed.Create();
                case HashType.SHA384:
                    return SHA384Managed.Create();
                case HashType.SHA512:
                    return SHA512Managed.Create();
                case HashType.MD5:
                    return MD5.Create();
                case HashType.RIPEMD160:
                    return RIPEMD160Managed.Create();
                default:
                    // Any HashType value not listed above falls back to SHA-1.
                    return SHA1Managed.Create();
            }
        }

        #endregion

        #region Private instance fields

        private HashType _hashType;

        #endregion Private instance fields

       #region Public Methods

        public string ToHash(string valueToHash)
        {
            // Null or empty input gives an empty string, not the digest of zero bytes.
            if (string.IsNullOrEmpty(valueToHash))
            {
                return string.Empty;
            }

            byte[] hashData;

            using (var algorithm = GetAlgorithm())
            {
                var bytes = Encoding.UTF8.GetBytes(valueToHash);
                hashData = algorithm.ComputeHash(bytes);
            }

            // 64 is only the starting capacity. A 64-byte SHA-512 digest gives 128 characters, and
            // the builder grows as needed.
            var stringBuilder = new StringBuilder(64);

            foreach (var item in hashData)
            {
                // Each byte becomes exactly two lowercase hex digits; for example, 10 gives "0a".
                stringBuilder.Append(item.ToString("x2"));
            }

            return stringBuilder.ToString();
        }

        #endregion Public Methods
    }
}
