/*
 * Keeps license data as one string that can be read, written and reset.
 */
namespace Renlarex.Core.Licensing
{
    public interface ILicenseDataStorage
    {
        string GetLicenseData();
        void SetLicenseData(string license);
        void Reset();
    }
}
