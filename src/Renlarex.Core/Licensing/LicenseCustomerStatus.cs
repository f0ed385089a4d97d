/*
 * Customer status categories on a license; the zero member is the default.
 */
namespace Renlarex.Core.Licensing
{
	public enum LicenseCustomerStatus
	{
		Unbekannt = 0,
		Fachhaendler = 1,
		Endkunde = 2
	}
}
