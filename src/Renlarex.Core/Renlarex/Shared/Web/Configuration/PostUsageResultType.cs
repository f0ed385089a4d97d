using System.Security.Principal;

namespace Renlarex.Shared.Web.Configuration
{
    /// <summary>
    /// Whether a port is free, used, reserved, bound to SSL, or unknown.
    /// </summary>
    public enum PostUsageResultType
    {
        IsFree            = 0x00,
        IsInUse           = 0x01,
        IsReserved        = 0x02,
        IsSslBound        = 0x03,
        Undetermined      = 0x04
    }
}
