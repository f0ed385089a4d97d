/*
 * Manages HTTP.sys URL namespace reservations through native calls. Add, Remove and Query each
 * open their own HttpSysSession, marshal a URL ACL structure, and turn non-success codes into
 * logged errors and exceptions. The lookup helpers re-run Query on every call, so they read the
 * live system state rather than a cache. ApplyNamespaceReservation builds a normalized prefix. It
 * then either creates a DACL-mode SDDL from the given accounts or merges those accounts into the
 * existing entry, which it removes and adds again.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using System.Security.Principal;
using Renlarex.Core.Logging;

namespace Renlarex.Shared.Web.Configuration
{
    public class NamespaceReservation
    {
        private static readonly ILogger Log = TraceLog.Logger;

        /// <summary>
        /// Erstellt einen neue Namespace-Reservierung.
        /// </summary>
        /// <param name="item">namespace</param>
        public static void Add(NamespaceReservationItem item)
        {
            // A null item throws here; an item whose SddlDefinition is null fails with
            // NullReferenceException when the structure is built below.
            if (item == null)
                throw new ArgumentNullException("item");

            // Each operation opens its own session, so HttpTerminate runs when the using block
            // ends, even if the native call or the logging throws.
            using (new HttpSysSession())
            {
                // Only the prefix key and the SDDL text are filled in; the native call reads both
                // from this one structure, passed by reference.
                var urlAcl = new HTTP_SERVICE_CONFIG_URLACL_SET()
                {
                    KeyDesc =
                    {
                        pUrlPrefix = item.UrlPrefix
                    },
                    ParamDesc =
                    {
                        pStringSecurityDescriptor = item.SddlDefinition.Sddl
                    }
                };

                // The marshaled size of the structure is passed as the input length for this
                // config id.
                var inputConfigInfoSize = Marshal.SizeOf(urlAcl);

                var status = HttpSysApi.HttpSetUrlAclConfiguration(
                    IntPtr.Zero,
                    HTTP_SERVICE_CONFIG_ID.HttpServiceConfigUrlAclInfo,
                    ref urlAcl,
                    inputConfigInfoSize,
                    IntPtr.Zero);

                // Any status other than success is logged with its hex code and system message,
                // then thrown as HttpListenerException carrying the same code, so callers can read
                // the Win32 error from ErrorCode.
                if (status != NativeMethods.ERROR_SUCCESS)
                {
                    var statusMessage = HttpSysApi.GetWin32ErrorMessage(status);
                    Log.Error($"Die Namespace-Reservierung von ({item.UrlPrefix}) ist fehlgeschlagen. Fehler: 0x{status:X} Grund: {statusMessage}");
                    throw new System.Net.HttpListenerException((int)status);
                }

                Log.Information($"Die Namespace-Reservierung von ({item.UrlPrefix}) wurde eingetragen");
            }
        }


        /// <summary>
        /// Deletes the reservation keyed by this exact prefix text; callers that may pass a prefix
        /// that is not reserved go through RemoveNamespaceReservation, which checks existence
        /// first.
        /// </summary>
        public static void Remove(string urlPrefix)
        {
            using (new HttpSysSession())
            {
                // Only the key part is set; the security descriptor part is left at its default
                // for deletion.
                var config = new HTTP_SERVICE_CONFIG_URLACL_SET()
                {
                    KeyDesc =
                    {
                        pUrlPrefix = urlPrefix
                    }
                };

                var inputConfigInfoSize = Marshal.SizeOf(config);
                var status = HttpSysApi.HttpDeleteUrlAclConfiguration(
                    IntPtr.Zero,
                    HTTP_SERVICE_CONFIG_ID.HttpServiceConfigUrlAclInfo,
                    ref config,
                    inputConfigInfoSize,
                    IntPtr.Zero);

                // Same error mapping as Add: log the code and message, then throw
                // HttpListenerException with the raw status.
                if (status != NativeMethods.ERROR_SUCCESS)
                {
                    var statusMessage = HttpSysApi.GetWin32ErrorMessage(status);
                    Log.Error($"Die Namespace-Reservierung ({urlPrefix}) konnte nicht gelöscht werden. Fehler: 0x{status:X} Grund: {statusMessage}");
                    throw new System.Net.HttpListenerException((int)status);
                }

                Log.Information($"Die Namespace-Reservierung von ({urlPrefix}) wurde gelöscht");
            }
        }

        /// <summary>
        /// Ermittelt alle Namespace-Reservierungen
        /// </summary>
        /// <returns>NamespaceReservation List</returns>
        public static IEnumerable<NamespaceReservationItem> Query()
        {
            // Results are collected into a list, so the caller gets a complete snapshot; with no
            // reservations the list stays empty.
            var result = new List<NamespaceReservationItem>();
            using (new HttpSysSession())
            {
                // Entries are walked by index: HttpServiceConfigQueryNext with dwToken 0, 1, 2, …
                // returns one reservation per token until the API reports no more items.
                var inputConfigInfo = new HTTP_SERVICE_CONFIG_URLACL_QUERY
                {
                    QueryDesc = HTTP_SERVICE_CONFIG_QUERY_TYPE.HttpServiceConfigQueryNext
                };

                // Unmanaged buffer for the query structure, reused for every token and freed in
                // the outer finally.
                nint inputConfigInfoPtr = Marshal.AllocHGlobal(Marshal.SizeOf(inputConfigInfo));

                try
                {
                    int retVal = 0;
                    inputConfigInfo.dwToken = 0;
                    while (true)
                    {
                        // The structure is marshaled again on each pass so the native call sees
                        // the incremented token; fDeleteOld is false because the previous copy is
                        // destroyed in the inner finally.
                        Marshal.StructureToPtr(inputConfigInfo, inputConfigInfoPtr, false);

                        try
                        {
                            int returnLength;
                            // The first call for each token passes no output buffer and a length
                            // of zero, only to learn the needed size in returnLength.
                            retVal = HttpSysApi.HttpQueryUrlAclConfiguration(
                                IntPtr.Zero,
                                HTTP_SERVICE_CONFIG_ID.HttpServiceConfigUrlAclInfo,
                                inputConfigInfoPtr,
                                Marshal.SizeOf(inputConfigInfo),
                                IntPtr.Zero,
                                0,
                                out returnLength,
                                IntPtr.Zero
                            );

                            // no more data
                            if (retVal == NativeMethods.ERROR_NO_MORE_ITEMS)
                                break;

                            // This zero-length probe is expected to fail with
                            // ERROR_INSUFFICIENT_BUFFER. ERROR_NO_MORE_ITEMS already ended the
                            // loop above, and any other code, success included, counts as
                            // unexpected and throws.
                            if (retVal != NativeMethods.ERROR_INSUFFICIENT_BUFFER)
                            {
                                Log.Error($"Unerwarteter Fehler bei der Ermittlung der Namespace-Reservierungen. Fehler: 0x{retVal:X}");
                                throw new HttpConfigException("Unerwarteter Fehler bei der Ermittlung der Namespace-Reservierungen.");
                            }

                            // Buffer sized from the length the probe reported, freed as soon as
                            // this one entry has been read.
                            var returnDataPtr = Marshal.AllocHGlobal(returnLength);

                            try
                            {
                                // The second call fills the buffer; returnLength serves both as
                                // the input size and as the output.
                                retVal = HttpSysApi.HttpQueryUrlAclConfiguration(
                                    IntPtr.Zero,
                                    HTTP_SERVICE_CONFIG_ID.HttpServiceConfigUrlAclInfo,
                                    inputConfigInfoPtr,
                                    Marshal.SizeOf(inputConfigInfo),
                                    returnDataPtr,
                                    returnLength,
                                    out returnLength,
                                    IntPtr.Zero);

                                // If this second call does not succeed, the entry is skipped
                                // without an error and the loop moves on to the next token.
                                if (retVal == NativeMethods.ERROR_SUCCESS)
                                {
                                    var returnData = (HTTP_SERVICE_CONFIG_URLACL_SET)Marshal.PtrToStructure(returnDataPtr, typeof(HTTP_SERVICE_CONFIG_URLACL_SET));
                                    // The stored SDDL string is wrapped in text mode, so the
                                    // returned items can be read, but AddAccess on them throws
                                    // InvalidOperationException.
                                    var sddl = SddlItem.CreateSddlMode(returnData.ParamDesc.pStringSecurityDescriptor);
                                    result.Add(new NamespaceReservationItem(returnData.KeyDesc.pUrlPrefix, sddl));
                                }
                            }
                            finally
                            {
                                Marshal.FreeHGlobal(returnDataPtr);
                            }
                        }
                        finally
                        {
                            Marshal.DestroyStructure(inputConfigInfoPtr, typeof(HTTP_SERVICE_CONFIG_URLACL_QUERY));
                        }
                        // Moves to the next entry. For example, with two reservations tokens 0 and
                        // 1 yield items, token 2 returns ERROR_NO_MORE_ITEMS, and the list holds
                        // two.
                        inputConfigInfo.dwToken++;
                    }

                    if (retVal != NativeMethods.ERROR_NO_MORE_ITEMS)
                    {
                        Log.Error($"Unerwarteter Fehler bei der Ermittlung der Namespace-Reservierungen. Fehler: 0x{retVal:X}");
                        throw new HttpConfigException("Unerwarteter Fehler bei der Ermittlung der Namespace-Reservierungen.");
                    }
                }
                finally
                {
                    Marshal.FreeHGlobal(inputConfigInfoPtr);
                }
            }
            return result;
        }

        /// <summary>
        /// Ermittelt eine Namespace-Reservierung anhand des Prefix.
        /// </summary>
        /// <param name="urlPrefix">urlPrefix that identifies a namespace</param>
        /// <returns>namespace</returns>
        public static NamespaceReservationItem GetReservation(string urlPrefix)
        {
            return Query().FirstOrDefault(reservation => reservation.UrlPrefix.Equals(urlPrefix, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// Erstellt eine neue Namespace-Reservierung oder aktualisiert eine bestehende.
        /// </summary>
        /// <param name="isHttps">true-HTTPS; false-HTTP</param>
        /// <param name="port">service port</param>
        /// <param name="service">path/service</param>
        /// <param name="accounts">who are allowed to register</param>
        /// <param name="replaceIfExists">yes/no</param>
        /// <returns>success/fail</returns>
        public static bool ApplyNamespaceReservation(
            bool isHttps,
            int port,
            string service,
            IEnumerable<WellKnownSidType> accounts,
            bool replaceIfExists)
        {
            var urlPrefix = NamespaceReservationItem.BuildUrlPrefix(isHttps, port, service);
            var reservation = Query().FirstOrDefault(item => item.UrlPrefix.Equals(urlPrefix, StringComparison.OrdinalIgnoreCase));
            // With no existing reservation, a new DACL-mode SDDL grants each given account, and
            // the item is added directly without a Remove.
            if (reservation == null)
            {
                reservation = new NamespaceReservationItem(urlPrefix)
                {
                    SddlDefinition = SddlItem.CreateDaclMode()
                };
                foreach (var wellKnown in accounts)
                {
                    reservation.SddlDefinition.AddAccess(wellKnown);
                }
            }
            else
            {
                // When replacement is not allowed, an existing reservation is left untouched and
                // false is returned; this is the only failure reported without an exception.
                if (!replaceIfExists)
                {
                    return false;
                }
                // Existing entries are parsed from the SDDL text, and each requested account is
                // appended only if its SID is not already there. For example, existing LocalSystem
                // plus requested LocalSystem and BuiltinUsers yields two entries, not three.
                var tempSddls = SddlParser.Parse(reservation.SddlDefinition.Sddl)
                                .ToList();
                foreach (var wellKnown in accounts)
                {
                    var sid = new SecurityIdentifier(wellKnown, null);
                    if (!tempSddls.Any(item => item.Sid.Equals(sid)))
                    {
                        tempSddls.Add(new SddlAce(sid, true, false));
                    }
                }
                // The DACL is rebuilt from scratch because the queried item is in text mode. Every
                // merged SID, old or new, gets the same generic-execute allow entry, since only
                // the SID is passed on. Then the old entry is removed and the merged one added, so
                // between those two calls no reservation exists for the prefix.
                reservation.SddlDefinition = SddlItem.CreateDaclMode();
                foreach (var sddl in tempSddls)
                {
                    reservation.SddlDefinition.AddAccess(sddl.Sid);
                }

                // delete
                Remove(urlPrefix);
            }
            // create
            Add(reservation);
            return true;
        }

        /// <summary>
        /// Löscht eine Namespace-Reservierung.
        /// </summary>
        /// <param name="isHttps">true-HTTPS; false-HTTP</param>
        /// <param name="port">service port</param>
        /// <param name="service">path/service</param>
        public static void RemoveNamespaceReservation(
            bool isHttps,
            int port,
            string service)
        {
            var urlPrefix = NamespaceReservationItem.BuildUrlPrefix(isHttps, port, service);
            // The existence check turns a prefix that is not reserved into a no-op; it costs a
            // full Query before the Remove session.
            if (NamespaceReservationExists(urlPrefix))
            {
                Remove(urlPrefix);
            }
        }

        /// <summary>
        /// Prüft ob eine Namespace-Reservierung vorhanden ist.
        /// </summary>
        /// <param name="urlPrefix">urlPrefix that identifies a namespace</param>
        /// <returns>exists/not found</returns>
        public static bool NamespaceReservationExists(string urlPrefix)
        {
            // Same case-insensitive textual comparison as GetReservation, run over a fresh
            // enumeration.
            return Query().Any(item => item.UrlPrefix.Equals(urlPrefix, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// Gibt eine Sid-Auflistung aus.
        /// </summary>
        /// <param name="allowLocalUser">yes/no</param>
        /// <returns>WellKnownSidType List</returns>
        public static IEnumerable<WellKnownSidType> GetDefaultAccounts(bool allowLocalUser)
        {
            // LocalSystem is always included and BuiltinUsers only when allowLocalUser is true, so
            // the list has one or two entries.
            var result = new List<WellKnownSidType>();
            result.Add(WellKnownSidType.LocalSystemSid);
            if (allowLocalUser)
            {
                result.Add(WellKnownSidType.BuiltinUsersSid);
            }
            return result;
        }
    }
}
