/*
 * Client certificate check options valued 1, 2, 4 and 0x10000; each is a separate bit, although
 * the enum has no Flags attribute.
 */
using System.Security.Principal;

namespace Renlarex.Shared.Web.Configuration
{
    public enum ClientCertCheckMode
    {
        None                        = 0x00,

        NoVerifyRevocation          = 0x01,

        CachedRevocationOnly        = 0x02,

        UseRevocationFreshnessTime  = 0x04,


        NoUsageCheck                = 0x10000
    }
}
