/*
 * Holds the shared string constants for client modes, designer and viewer types, tag names,
 * actions and file extensions, plus helpers for temporary files and printer choice. The temp
 * helpers build on CreateRptTmpPathName, which makes sure a base folder under the user's temp
 * directory exists and returns it. The file-name helpers only build GUID-based paths and create no
 * file. GetPrinters builds the printer list and filters names through HasValidChars.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Text;
using Renlarex.Shared.RealTimeData.Common;

namespace Renlarex.Shared.ReportViewerControl
{
    public class Constants
    {
        #region const

        public const string ClientModeAppDomain = "appdomain";
        public const string ClientModeProcess = "process";
        public const string DesignerTypeWin = "Win";
        public const string DesignerTypeWpf = "Wpf";
        public const string ViewerTypeWin = "Win";
        public const string ViewerTypeWpf = "Wpf";

        public const string EndpointStartTag = "endpoint";
        public const string LanguageStartTag = "language";
        public const string UserStartTag = "user";
        public const string PasswordStartTag = "password";
        public const string ApplicationIdStartTag = "applicationId";
        public const string KeyStartTag = "key";
        public const string ParametersStartTag = "parameters";
        public const string ActionStartTag = "action";
        public const string TrackingIdStartTag = "trackingId";
        public const string ReportingApplicationStartTag = "reportingApplication";
        public const string UseGlobalStartTag = "useGlobal";

        public const string ActionDesign = "design";
        public const string ActionView = "view";
        public const string ReportBinFileExtension = ".rpt";
        public const string ReportPdfFileExtension = ".pdf";
        public const string ZugferdFileExtension = ".zugferd";
        public const string ZugferdInvoice = "ZUGFeRD-invoice.xml";
        public const string ZugferdVariableName = "ZUGFeRD_Location";
        public const string BlobPathSegment = "/blob/";

        #endregion

        #region Helpers

        public static string CreateRptTmpPathName()
        {
            // Each call checks for this folder and creates it if needed, so the other helpers can
            // rely on it existing.
            string useDir = Path.Combine(Path.GetTempPath(), "ExampleVendor", "ReportingClient");
            if (!Directory.Exists(useDir))
            {
                Directory.CreateDirectory(useDir);
            }
            return useDir;
        }

        public static string CreatePdfTmpPathName()
        {
            // Only the base folder is ensured here; the PDF subfolder is returned as a path but
            // not created.
            return Path.Combine(CreateRptTmpPathName(), "PDF");
        }

        public static string CreateRptTmpFileName()
        {
            // A new GUID on each call gives a unique name such as <guid>.rpt; the file itself is
            // not created.
            return Path.Combine(CreateRptTmpPathName(), Guid.NewGuid() + ReportBinFileExtension);
        }

        public static string CreateZugferdTmpFileName()
        {
            return Path.Combine(CreateRptTmpPathName(), Guid.NewGuid() + ZugferdFileExtension);
        }

        public static bool HasValidChars(string value)
        {
            try
            {
                if (string.IsNullOrEmpty(value)) {
                   return false;
                }
                // Only bytes from 32 to 126 pass, so a name holding a tab (9), a line break (10)
                // or DEL (127) returns false; any exception while encoding also yields false.
                const byte firstValidChar = 32; // Space.
                const byte lastValidChar = 126; // Tilde.
                return Encoding.ASCII.GetBytes(value.ToCharArray()).All(c => c >= firstValidChar && c <= lastValidChar);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Returns entries in a fixed order: the default-printer entry first, then the optional
        /// email entry, then installed printers sorted by name. Exceptions are swallowed and
        /// whatever was built so far is returned, possibly an empty list.
        /// </summary>
        public static IEnumerable<KeyValuePairString> GetPrinters(bool addEmailPrinter)
        {
            // We copy the Printers in a new list to perform a clean sort of printer values.
            List<KeyValuePairString> sortedPrinters = new List<KeyValuePairString>();
            KeyValuePairString emailPrinter = null;

            // Add default printer.
            try
            {
                PrinterSettings printerSettings = new PrinterSettings();
                // The current name is saved because the loop reuses this object to probe each
                // printer, and it is put back afterwards.
                string prevPrinterName = printerSettings.PrinterName;

                // Starts with a placeholder key, which is replaced by the system default printer's
                // real name if the loop finds it.
                KeyValuePairString defaultPrinter = new KeyValuePairString
                {
                    Value = ReportingLocalizationManager.Get("DefaultPrinter"),
                    Key = "<Standarddrucker>"
                };
                sortedPrinters.Add(defaultPrinter);

                string PDFXChangeSerachKey = "PDF-XChange";
                if (addEmailPrinter)
                {
                    emailPrinter = new KeyValuePairString
                    {
                        Value = ReportingLocalizationManager.Get("EmailPrinter"),
                        Key = PDFXChangeSerachKey
                    };
                    sortedPrinters.Add(emailPrinter);
                }

                // Printers List
                SortedList installedPrinters = new SortedList();
                // SortedList orders keys by name and throws on a duplicate key, so repeated names
                // and names failing HasValidChars are skipped.
                foreach (string strPrinter in PrinterSettings.InstalledPrinters)
                {
                    if (HasValidChars(strPrinter) && !installedPrinters.Contains(strPrinter))
                    {
                        installedPrinters.Add(strPrinter, strPrinter);
                    }
                }

                foreach (DictionaryEntry entry in installedPrinters)
                {
                    string strPrinter = entry.Key.ToString();
                    // Names containing the search key, compared in invariant upper case, are never
                    // listed as ordinary printers. When the email entry exists it takes the
                    // matching name, so if several match, the last one in sorted order wins.
                    if (strPrinter.ToUpper(System.Globalization.CultureInfo.InvariantCulture).Contains(PDFXChangeSerachKey.ToUpper(System.Globalization.CultureInfo.InvariantCulture))) {
                        if (emailPrinter != null)
                        {
                            emailPrinter.Key = strPrinter;
                        }
                        continue;
                    }

                    KeyValuePairString printer = new KeyValuePairString
                    {
                        Value = entry.Value.ToString(),
                        Key = strPrinter
                    };
                    // IsDefaultPrinter reports on the printer currently named in the settings, so
                    // the name must be set before the check.
                    printerSettings.PrinterName = printer.Key;
                    
                    // Update default printer to match the system default printer.
                    if (printerSettings.IsDefaultPrinter)
                    {
                        defaultPrinter.Key = printer.Key;
                        printer.Value += " (Standard)";
                    }
                    if (!sortedPrinters.Contains(printer))
                    {
                        sortedPrinters.Add(printer);
                    }
                }
                printerSettings.PrinterName = prevPrinterName;                
            }
            catch
            {
            }
            return sortedPrinters;
        }

        #endregion
    }
}
