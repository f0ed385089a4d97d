/*
 * Hashes strings or stream contents with MD5 or SHA-1 and returns the digest as Base64, not hex.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace Renlarex.Core.Tools
{
	public static class HashGenerator
	{
		public static string GenerateMD5(string value)
		{
			return GenerateHash(value, new MD5CryptoServiceProvider());
		}

		public static string GenerateMD5(Stream stream)
		{
			return GenerateHash(stream, new MD5CryptoServiceProvider());
		}

		public static string GenerateSHA1(string value)
		{
			return GenerateHash(value, new SHA1Managed());
		}

		public static string GenerateSHA1(Stream stream)
		{
			return GenerateHash(stream, new SHA1Managed());
		}

		private static string GenerateHash(string value, HashAlgorithm hasher)
		{
			// Encoding.ASCII replaces characters outside ASCII with '?', so such strings are
			// hashed as those replaced bytes.
			var bytes = Encoding.ASCII.GetBytes(value);
			return Convert.ToBase64String(hasher.ComputeHash(bytes));
		}

		private static string GenerateHash(Stream stream, HashAlgorithm hasher)
		{
			// A seekable stream is rewound so the whole content is hashed; a non-seekable one is
			// hashed from its current position.
			if (stream.CanSeek)
			{
				stream.Seek(0, SeekOrigin.Begin);
			}
			return Convert.ToBase64String(hasher.ComputeHash(stream));
		}
	}
}
