/*
 * Wraps CryptoProvider's hex encryption with in-band markers so callers always get a string back.
 * An empty plaintext is stored as the empty marker, and Decrypt maps that marker back to "".
 */
using Renlarex.Core.SystemUtilities;

namespace Renlarex.Core.Tools
{
	public static class Crypto
	{


		const string CryptEmpty = "#Empty#";
		const string CryptCorrupt = "#Corrupt#";

		public static string Decrypt(string arg, string key)
		{
			// Empty input or empty key yields "" without touching the provider.
			var theResult = "";
			if (string.IsNullOrEmpty(arg) == false && string.IsNullOrEmpty(key) == false)
			{
				// Preset so that an empty decryption result is reported as the corrupt marker, not
				// as "".
				theResult = CryptCorrupt;
				using (var _cp = new CryptoProvider())
				{
					var theContent = _cp.DecryptFromHex(arg, key);
					if (string.IsNullOrEmpty(theContent) == false)
					{
						theResult = (theContent == CryptEmpty ? "" : theContent);
					}
				}
			}
			return theResult;
		}

		public static string Encrypt(string arg, string key)
		{
			var theResult = "";
			// Substituting the marker lets an encrypted empty string round-trip through Decrypt
			// back to "".
			if (string.IsNullOrEmpty(arg))
			{
				arg = CryptEmpty;
			}
			using (var _cp = new CryptoProvider())
			{
				if (string.IsNullOrEmpty(arg) == false)
				{
					var theContent = _cp.EncryptToHex(arg, key);
					if (string.IsNullOrEmpty(theContent) == false)
					{
						theResult = theContent;
					}
				}
			}
			return theResult;
		}

	}
}
