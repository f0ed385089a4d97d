using System;
using Microsoft.Win32;

namespace Renlarex.Core.TerminalServer
{
    /// <summary>
    /// Reads the Terminal Server product suite of the installed system.
    /// </summary>
    public static class TerminalServicesInfoProvider
    {
        private const string ProductOptionsKey = @"SYSTEM\CurrentControlSet\Control\ProductOptions";
        private const string ProductSuiteValue = "ProductSuite";
        private const string TerminalServerSuite = "Terminal Server";

        /// <summary>
        /// True when the system's product suite names "Terminal Server".
        /// </summary>
        public static bool ProductSuiteTerminalServer
        {
            get
            {
                try
                {
                    using (var key = Registry.LocalMachine.OpenSubKey(ProductOptionsKey))
                    {
                        var suites = key?.GetValue(ProductSuiteValue) as string[];
                        return suites != null && Array.IndexOf(suites, TerminalServerSuite) >= 0;
                    }
                }
                catch (Exception)
                {
                    return false;
                }
            }
        }
    }
}
