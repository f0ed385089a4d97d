namespace Renlarex.Core.SystemUtilities
{
    using System;

    /// <summary>
    /// Stand-in for the native helper that encrypted and decrypted text as hex with a key. Its
    /// algorithm is not part of this tree, so no value is encrypted or decrypted here: both calls
    /// give null, which <see cref="Renlarex.Core.Tools.Crypto"/> turns into an empty result
    /// (encrypt) or its "corrupt" marker (decrypt).
    /// </summary>
    public class CryptoProvider : IDisposable
    {
        public string EncryptToHex(string plainText, string key)
        {
            return null;
        }

        public string DecryptFromHex(string hexText, string key)
        {
            return null;
        }

        public void Dispose()
        {
        }
    }
}
