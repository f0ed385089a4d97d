/*
 * Names reporting applications numbered zero to three, with ControlCenterReports set explicitly to
 * four.
 */
namespace Renlarex.Shared.RealTimeData.Common
{
    public enum ReportingApplicationEnum
    {
        None = 0,
        OfficeLine = 1,
        AppDesigner = 2,
        ReportDesignerStandalone = 3,
        // Names of another version (024).
        ControlCenterReports = 4
    }
}
