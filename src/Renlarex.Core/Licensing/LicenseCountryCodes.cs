/*
 * Bit flags for the countries a license covers.
 */
using System;

namespace Renlarex.Core.Licensing
{
    [Flags]
    public enum LicenseCountryCodes
    {
        None = 0,
        // country 0 counts as available for every licence
        Global = None,
        Germany = 1,
        Switzerland = 2,
        Austria = 4,
        Luxembourg = 8,
        International = 32,
        /// <summary>
        /// Combines 1, 2, 4 and 8 into 15; International (32) is not included.
        /// </summary>
        AllCountries = Germany | Switzerland | Austria | Luxembourg
    }
}
