/*
 * Base for license stores: SetLicenseData passes text to the subclass writer only when
 * LicenseManager.ValidateLicenseData accepts it, and otherwise throws LicenseAccessException
 * without a reason.
 */
namespace Renlarex.Core.Licensing
{
	public abstract class LicenseDataStorage : ILicenseDataStorage
	{
		public abstract string GetLicenseData();
		protected abstract void WriteLicenseData(string license);

		public void SetLicenseData(string license)
		{
			if(LicenseManager.ValidateLicenseData(license))
				WriteLicenseData(license);
			else
				throw new LicenseAccessException();
		}

		public virtual void Reset()
		{
		}
	}
}
