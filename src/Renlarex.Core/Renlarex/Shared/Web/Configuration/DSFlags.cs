/*
 * Three separate flag bits valued 1, 2 and 4; None is zero and any combination is a valid value.
 */
namespace Renlarex.Shared.Web.Configuration
{
    using System;
    using System.Security.Principal;

    [Flags()]
    public enum DSFlags
    {
        None                = 0x00,
        USE_DS_MAPPER       = 0x01,
        NEGOTIATE_CLIENT_CERT = 0x02,
        NO_RAW_FILTER       = 0x04
    }
}
