/*
 * Names two license states: None as the default zero value and Deleted as one.
 */
namespace Renlarex.Core.Licensing
{
    public enum SLSLicenseState
    {
        None,
        Deleted
    }
}
