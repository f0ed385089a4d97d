/*
 * Returns TerminalServicesInfoProvider.ProductSuiteTerminalServer unchanged as the answer to
 * IsTerminalServerClient.
 */
namespace Renlarex.Core.Tools
{
    using Renlarex.Core.TerminalServer;

    using System.Security;

    public static class WtsSupport
    {
        [SecuritySafeCritical]
        public static bool IsTerminalServerClient()
        {
            return TerminalServicesInfoProvider.ProductSuiteTerminalServer;
        }
    }
}
