/*
 * Parses an .NLS text file, read with code page 1252, into key/text pairs. It skips lines until
 * one reads STRINGTABLE, then until one reads BEGIN, and treats each following line up to END as
 * an entry of the form key "text". Nothing is read until GetEnumerator is called, and each call
 * parses the file again into a fresh Hashtable. The file is opened and closed inside the parse, so
 * Close and Dispose have nothing to release.
 */
using System;
using System.Collections;
using System.Globalization;
using System.IO;
using System.Text;

using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Shared.Resources
{
    public class NlsResourceReader : System.Resources.IResourceReader
    {
        private readonly string _nlsFileName;

        public NlsResourceReader(string nlsFileName)
        {
            _nlsFileName = nlsFileName;
        }

        /// <summary>
        /// Returns true once an END line is reached after BEGIN. It returns false if the file ends
        /// first or if any exception occurs, such as a missing file. In both cases the entries
        /// added so far stay in the table, and GetEnumerator ignores the result.
        /// </summary>
        private static bool ReadFromNlsFile(string nlsFileName, Hashtable resources)
        {
            bool foundTables = false;
            bool foundBegin = false;
            bool throwexception = false;

            try
            {
                using (var fileStream = new FileStream(nlsFileName, FileMode.Open))
                {
                    using (var reader = new StreamReader(fileStream , Encoding.GetEncoding(1252)))
                    {
                        String line;
                        while ((line = reader.ReadLine()) != null)
                        {
                            // get the input string
                            var upperLine = line.ToUpper(CultureInfo.InvariantCulture).Trim();    // trim whitespaces
                            // search starts
                            if (!foundTables)
                            {
                                // We are searching for the begin of the resources.
                                if (upperLine.Equals("STRINGTABLE"))
                                {
                                    foundTables = true;
                                }
                            }
                            else if (!foundBegin)
                            {
                                // Resource is where STRINGTABLE is.
                                if (upperLine.Equals("BEGIN"))
                                {
                                    foundBegin = true;
                                }
                            }
                            else
                            {
                                // VB resource begin/end statement
                                if (upperLine.Equals("END"))
                                {
                                    // return
                                    return true;
                                }
                                // search ends
                                // resource found: search key
                                // strip quotes from beginning/end
                                int quote = line.IndexOf("\"", StringComparison.Ordinal);
                                // Given `IDS_OK "Okay"`, quote is 7 and endquote is 12, giving key
                                // "IDS_OK" and text "Okay". A line with a single quote, or with
                                // empty text "", gives a length of 0 or less and is skipped.
                                // Quotes inside the text are kept, because the slice runs from the
                                // first quote to the last.
                                int endquote = line.LastIndexOf("\"", StringComparison.Ordinal);
                                if (endquote < quote)
                                {
                                    endquote = line.Length;
                                }
                                if ((quote >= 0) && (endquote - quote - 1 > 0))
                                {
                                    string key = line.Substring(0, quote).Trim();
                                    // When a key appears more than once, the first occurrence wins
                                    // and later ones are dropped.
                                    if (!resources.Contains(key))
                                    {
                                        string text = line.Substring(quote + 1, endquote - quote - 1);
                                        // store in collection
                                        resources.Add(key, StringHelper.ReplaceString(text, Environment.NewLine, "|"));
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch
            {
                return throwexception;
            }
            return throwexception;
        }

        public void Close()
        {
        }

        #region IResourceReader Members

        public IDictionaryEnumerator GetEnumerator()
        {
            Hashtable htble = new Hashtable();
            // Each call re-reads the file, so changes on disk appear in the next enumeration.
            ReadFromNlsFile(_nlsFileName, htble);

            return htble.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        #endregion

        #region IDisposable Members

        /// <summary>
        /// Follows the standard dispose pattern, but Dispose(bool) is empty because the reader
        /// holds no open handle between calls.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        ~NlsResourceReader()
        {
            Dispose(false);
        }

        protected virtual void Dispose(bool disposing)
        {
        }

        #endregion
    }
}
