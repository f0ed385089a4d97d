/*
 * Keeps license text in memory: the constructor requires non-null text, and a validated
 * SetLicenseData replaces it.
 */
using System;

namespace Renlarex.Core.Licensing
{
	public class LicenseDataStorageString : LicenseDataStorage
	{
		private string _licenseData;

		public LicenseDataStorageString(string licenseData)
		{
			if(licenseData == null)
				throw new ArgumentNullException("licenseData");

			_licenseData = licenseData;
		}

		public override string GetLicenseData()
		{
			return _licenseData;
		}

		protected override void WriteLicenseData(string license)
		{
			_licenseData = license;
		}
	}
}
