/*
 * Turns SDDL text into SddlAce objects and maps SDDL rights codes to listen and delegate flags.
 */
using System.Collections.Generic;
using System.Linq;
using System.Security.Principal;

namespace Renlarex.Shared.Web.Configuration
{
    public class SddlParser
    {
        /// <summary>
        /// Handle sddl notation
        /// </summary>
        /// <param name="sddl">notation</param>
        /// <returns>Enumeration of entries</returns>
        public static IEnumerable<SddlAce> Parse(string sddl)
        {
            // Everything before the first '(', such as the "D:" prefix, is cut off; text without
            // any '(' makes Substring throw.
            var _sddl = sddl.Substring(sddl.IndexOf('('));

            // Each parenthesized ACE is split on ';', taking field 2 as the rights and field 5 as
            // the SID; e.g. "(A;;GX;;;SY)" gives "GX" and "SY".
            var result = from tokens in _sddl.Split(new[] { '(', ')' }, System.StringSplitOptions.RemoveEmptyEntries)
                             .Select(entry => entry.Split(';'))
                         let sidToken = tokens[5]
                         let permissionToken = tokens[2]
                         select new SddlAce(sidToken, permissionToken);

            // ToList builds every SddlAce now, so SID parsing or translation errors surface inside
            // Parse rather than later.
            return result.ToList();
        }

        public static void GetPermissions(string sddlPermission, out bool canListen, out bool canDelegate)
        {
            canListen = false; canDelegate = false;
            // "GA" sets both flags, "GX" only listen and "GW" only delegate; any other code, null
            // included, leaves both false.
            switch (sddlPermission)
            {
                case "GA":
                    canListen = true; canDelegate = true; break;
                case "GX":
                    canListen = true; break;
                case "GW":
                    canDelegate = true; break;
            }
        }
    }
}
