using System;
using System.Collections;
using System.Globalization;
using System.IO;
using System.Resources;

namespace Renlarex.Core.Resources
{
    /// <summary>
    /// Nls resources reader.
    /// </summary>
    public class NlsResourceReader : IResourceReader
    {
        /// <summary>
        /// The file is reread on every GetEnumerator call. No handle stays open between calls, so
        /// Close and Dispose have nothing to release.
        /// </summary>
        private readonly string _nlsFileName;


        /// <summary>
        /// Initializes a new instance of the <see cref="NlsResourceReader"/> class.
        /// </summary>
        /// <param name="nlsFileName">The nls file name to read.</param>
        public NlsResourceReader(string nlsFileName)
        {
            _nlsFileName = nlsFileName;
        }


        private static void ReadFromNlsFile(string nlsFileName, Hashtable resources)
        {
            // The parser moves through three states. It waits for a line that is exactly
            // STRINGTABLE, then for a line that is exactly BEGIN, and then reads entries until
            // END. Keywords are trimmed and matched case-insensitively. Lines before BEGIN are
            // ignored.
            bool beginTokenFound = false;
            bool beginFound = false;

            // Any exception, such as a missing or locked file, ends parsing quietly. Entries
            // already read are kept, so the result may be partial or empty.
            try
            {
                // The file is always decoded as Windows-1252. Text saved in another encoding is
                // read with wrong characters.
                using (var fileStream = new FileStream(nlsFileName, FileMode.Open, FileAccess.Read))
                using (var sr = new StreamReader(fileStream, System.Text.Encoding.GetEncoding(1252)))
                {
                    string line;

                    while ((line = sr.ReadLine()) != null)
                    {
                        string upperLine = line.ToUpper(CultureInfo.InvariantCulture).Trim();

                        if (!beginTokenFound)
                        {
                            if (upperLine == "STRINGTABLE")
                                beginTokenFound = true;
                        }
                        else if (!beginFound)
                        {
                            if (upperLine == "BEGIN")
                                beginFound = true;
                        }
                        else
                        {
                            // Only the first STRINGTABLE block is read. Everything after its END
                            // is ignored.
                            if (upperLine == "END")
                                return;

                            // The text runs from the first quote to the last quote on the line,
                            // and quotes in between are kept as they are. For example, A "say
                            // "hi"" gives key A and text say "hi".
                            int startPos = line.IndexOf("\"", StringComparison.Ordinal);
                            int endPos = line.LastIndexOf("\"", StringComparison.Ordinal);

                            if (endPos < startPos)
                                endPos = line.Length;

                            // Lines without a quote, with a single quote, or with empty text such
                            // as "" are skipped. This means an entry cannot define an empty
                            // string.
                            if (startPos >= 0 && (endPos - startPos - 1) > 0)
                            {
                                // The key is everything before the first quote, trimmed. It may be
                                // empty if the line starts with a quote.
                                string key = line.Substring(0, startPos).Trim();
                                // The first definition of a key wins, and later duplicates are
                                // ignored. Keys are compared case-sensitively.
                                if (!resources.Contains(key))
                                {
                                    string resource = line.Substring(startPos + 1, endPos - startPos - 1);
                                    resources.Add(key, resource);
                                }
                            }
                        }
                    }
                }
            }
            catch
            {
                // Fail silently ...
            }
        }

        /// <summary>
        /// <see cref="IResourceReader.Close"/>
        /// </summary>
        /// <inheritdoc cref="IResourceReader.Close"/>
        public void Close()
        {
        }

        /// <summary>
        /// <see cref="IResourceReader.GetEnumerator"/>
        /// </summary>
        /// <returns>An System.Collections.IDictionaryEnumerator object for this System.Resources.IResourceReader object.</returns>
        /// <inheritdoc cref="IResourceReader.GetEnumerator"/>
        public IDictionaryEnumerator GetEnumerator()
        {
            // Every enumeration builds a fresh table from the file.
            var resources = new Hashtable();
            ReadFromNlsFile(_nlsFileName, resources);

            return resources.GetEnumerator();
        }

        /// <summary>
        /// <see cref="IEnumerable.GetEnumerator"/>
        /// </summary>
        /// <returns>An System.Collections.IEnumerator object for this System.Resources.IResourceReader object.</returns>
        /// <inheritdoc cref="IEnumerable.GetEnumerator"/>
        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }


        /// <summary>
        /// <see cref="IDisposable.Dispose"/>
        /// </summary>
        /// <inheritdoc cref="IDisposable.Dispose"/>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Finalizer.
        /// </summary>
        ~NlsResourceReader()
        {
            Dispose(false);
        }

        /// <summary>
        /// Disposes managed and unmanaged objects, if disposing is true.
        /// </summary>
        /// <param name="disposing">Indicates if managed objects must be disposed same as well.</param>
        protected virtual void Dispose(bool disposing)
        {
        }
    }
}
