/*
 * Exposes settable license data: a country, two application names and two integer option-flag
 * values.
 */
namespace Renlarex.Shared.RealTimeData.Common
{
    public interface ILicensedElement
    {
        ComparableEnum<Enumerations.Country> Country { get; set; }
        string LicenseApplication { get; set; }
        int LicenseOptionFlags { get; set; }
        string SageLicenseApplication { get; set; }
        int SageLicenseOptionFlags { get; set; }
    }
}
