// Written for the SData client part (ClientCore.GetPivotPartAsync), which sets Part.Refresh from
// this enum; only the member it uses. 0 is also the default of Part.Refresh.
namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Real-time refresh of a part, stored as a short in Part.Refresh.
    /// </summary>
    public enum RealTimeRefreshMode : short
    {
        Disabled = 0
    }
}
