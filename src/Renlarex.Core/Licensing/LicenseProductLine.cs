/*
 * Numeric codes of product lines; AIS, ACT and Kundenmanager all share 7.
 */
namespace Renlarex.Core.Licensing
{
    public enum LicenseProductLine
    {
        BranchenLine = 1,
        /// <summary>
        /// Implicitly 2, equal to PCKaufmann; ClassicLine follows as 3, and spAccess and spWeb as
        /// 12 and 13.
        /// </summary>
        EuroLine,
        ClassicLine,
        OfficeLine = 6,
        PCKaufmann = 2,
        AIS = 7,
        ACT = 7,
        Kundenmanager = 7,
        spSQL = 11,
        spAccess,
        spWeb,
        wincarat = 40,
        ApplicationServer = 50,
        BusinessIntelligence = 30,
        Mobile = 60,
        LiveUpdateManager = 20
    }
}
