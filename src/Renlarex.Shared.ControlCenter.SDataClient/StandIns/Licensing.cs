// Stand-in for the licence information of the product's licensing library, which is not in the
// tree: only the member ClientCore.InitReportingAsync reads. With no licence decoder here it
// refuses: the product counts as the light version, so the reporting warm-up is skipped.
namespace Renlarex.Licensing
{
    public static class LicensingInformation
    {
        public static bool IsLightVersion
        {
            get { return true; }
        }
    }
}
