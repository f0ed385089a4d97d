/*
 * Stores license text in a file, reading and writing it with code page 1252 so both directions use
 * the same encoding.
 */
using System;
using System.IO;
using System.Text;

namespace Renlarex.Core.Licensing
{
	public class LicenseDataStorageFile : LicenseDataStorage
	{
		private readonly string _fileName;

		public LicenseDataStorageFile(string fileName)
		{
			if(fileName == null)
				throw new ArgumentNullException("fileName");

			_fileName = fileName;
		}

		public override string GetLicenseData()
		{
			// A missing file reads as an empty string rather than raising an error.
			return File.Exists(_fileName) ? File.ReadAllText(_fileName, Encoding.GetEncoding(1252)) : string.Empty;
		}

		protected override void WriteLicenseData(string license)
		{
			File.WriteAllText(_fileName, license, Encoding.GetEncoding(1252));
		}
	}
}
