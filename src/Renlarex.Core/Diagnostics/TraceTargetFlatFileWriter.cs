/*
 * Appends trace text to one log file that is opened on the first write and can be archived by
 * copying its content to a dated file and truncating it. Each write first calls EnsureWriter,
 * which reuses the open writer after seeking to the end of the file. Otherwise it opens the file,
 * and after an IOException it opens a GUID-prefixed file in the same folder instead. The file is
 * shared for reading and writing, and seeking to the end before every write lets several writers
 * append to the same file. CurrentDate and CurrentSize report the file's creation time and length,
 * and CreateArchive resets that creation time to the moment of archiving.
 */
using System;
using System.Globalization;
using System.IO;
using System.Text;

namespace Renlarex.Core.Diagnostics
{
    internal class TraceTargetFlatFileWriter : ITraceTargetWriter, ITraceArchivable, IDisposable
    {
        /// <summary>
        /// The configured path, possibly relative; _currentLogFileName holds the resolved or
        /// fallback path that is actually opened.
        /// </summary>
        private readonly string _logFileName;
        private string _currentLogFileName;
        private FileStream _currentFileStream;
        private StreamWriter _currentWriter;
        /// <summary>
        /// Stays MinValue until a file has been opened.
        /// </summary>
        private DateTime _currentDate = DateTime.MinValue;
        /// <summary>
        /// UTF-8 without a byte order mark, cloned so that replacement fallbacks can be set;
        /// characters that cannot be encoded are substituted instead of throwing.
        /// </summary>
        private readonly Encoding _defaultEncoding = GetEncodingWithFallback(new UTF8Encoding(false));

        public TraceTargetFlatFileWriter(string logFileName)
        {
            _logFileName = logFileName;
        }

        public void Close()
        {
            if (_currentWriter != null)
            {
                _currentWriter.Close();
            }
            // Clearing the writer makes the next write reopen the file through EnsureWriter.
            _currentWriter = null;
        }

        public void Flush()
        {
            if (EnsureWriter())
            {
                _currentWriter.Flush();
            }
        }

        public void Write(string message)
        {
            if (EnsureWriter())
            {
                _currentWriter.Write(message);
            }
        }

        public void WriteLine(string message)
        {
            if (EnsureWriter())
            {
                _currentWriter.WriteLine(message);
            }
        }

        public long CurrentSize
        {
            get
            {
                // Returns -1 before the file is opened and also when the stream cannot seek, e.g.
                // after it was closed.
                if (_currentWriter == null)
                {
                    return -1;
                }

                try
                {
                    _currentWriter.BaseStream.Seek(0, SeekOrigin.End);
                    return _currentWriter.BaseStream.Position;
                }
                catch (Exception)
                {
                    return -1;
                }
            }
        }

        public DateTime CurrentDate
        {
            get { return _currentDate; }
        }

        public void CreateArchive(string archiveName)
        {
            // Does nothing before the first write, since no file name has been resolved yet.
            if (string.IsNullOrEmpty(_currentLogFileName))
            {
                return;
            }
            var archiveFilename = GetArchiveLogFileName(archiveName, _currentLogFileName);
            using (var archiveFileStream = new FileStream(archiveFilename, FileMode.Create, FileAccess.Write, FileShare.Read, 4096, true))
            {
                // Copy runs before Clear, so if copying throws, the log keeps its content.
                CopyAndClear(_currentFileStream, archiveFileStream);
            }
            _currentDate = DateTime.Now;
            // Resets the creation time so CurrentDate reports the archive moment instead of when
            // the file was first created.
            File.SetCreationTime(_currentLogFileName, _currentDate);
        }

        private bool EnsureWriter()
        {
            try
            {
                if (_currentWriter != null)
                {
                    // Seeking to the end before each write places the text after anything other
                    // writers appended meanwhile.
                    _currentWriter.BaseStream.Seek(0, SeekOrigin.End);
                    return true;
                }
            }
            catch (Exception)
            {
                // A writer whose stream fails to seek is not replaced; this write is dropped and
                // later writes retry the same writer.
                return false;
            }
            if (string.IsNullOrEmpty(_logFileName))
            {
                return false;
            }

            // A relative name is resolved against the current directory at the moment of first
            // opening.
            _currentLogFileName = Path.GetFullPath(_logFileName);
            try
            {
                OpenFile(_currentLogFileName);
                return true;
            }
            catch (IOException)
            {
                // Only an IOException, such as the file being locked by another process, leads to
                // the fallback name; any other exception gives up.
                _currentLogFileName = GetFallbackLogFileName(_currentLogFileName);
            }
            catch (Exception)
            {
                return false;
            }

            // try fallback
            try
            {
                OpenFile(_currentLogFileName);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        private void OpenFile(string fileName)
        {
            // OpenOrCreate keeps existing content, and ReadWrite sharing lets other writers keep
            // the same file open.
            _currentFileStream = new FileStream(fileName, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite, 4096, true);
            _currentWriter = new StreamWriter(_currentFileStream, _defaultEncoding);
            // For a file that did not exist, this is the time it was just created.
            _currentDate = File.GetCreationTime(fileName);
        }

        private void CopyAndClear(Stream source, Stream target)
        {
            // Skipped when either stream is read-only, so the log is truncated only after a copy
            // was possible.
            if (source.CanWrite && target.CanWrite)
            {
                Copy(source, target);
                Clear(source);
            }
        }

        private void Clear(Stream stream)
        {
            stream.SetLength(0);
        }

        private void Copy(Stream source, Stream target)
        {
            source.Seek(0, SeekOrigin.Begin);
            // The content is copied in 512 KB chunks from the start of the file.
            const int bufferSize = 1024 * 512;
            int read;
            var buffer = new byte[bufferSize];
            while ((read = source.Read(buffer, 0, buffer.Length)) > 0)
            {
                target.Write(buffer, 0, read);
            }
        }

        private static Encoding GetEncodingWithFallback(Encoding encoding)
        {
            // Clone it and set the "?" replacement fallback
            var fallbackEncoding = (Encoding) encoding.Clone();
            fallbackEncoding.EncoderFallback = EncoderFallback.ReplacementFallback;
            fallbackEncoding.DecoderFallback = DecoderFallback.ReplacementFallback;
            return fallbackEncoding;

        }

        private string GetFallbackLogFileName(string failedLogFileName)
        {
            // Example: "app.log" becomes a new GUID followed directly by "app.log", with no
            // separator, in the same folder.
            var fallbackFilename = Guid.NewGuid() + Path.GetFileName(failedLogFileName);
            fallbackFilename = Path.Combine(Path.GetDirectoryName(failedLogFileName), fallbackFilename);
            return fallbackFilename;
        }

        private string GetArchiveLogFileName(string archivePath, string sourceFile)
        {
            var applicationPath = Path.GetDirectoryName(sourceFile);
            var name = Path.GetFileNameWithoutExtension(sourceFile);
            var ext = Path.GetExtension(sourceFile);

            // Example: for C:\Logs\app.log, a null or empty archive name gives C:\Logs\Archive, a
            // relative name "old" gives C:\Logs\old, and a rooted name is used as given.
            if (string.IsNullOrEmpty(archivePath))
            {
                archivePath = Path.Combine(applicationPath, "Archive");
            }
            else if (!Path.IsPathRooted(archivePath))
            {
                archivePath = Path.Combine(applicationPath, archivePath);
            }

            try
            {
                if (!Directory.Exists(archivePath))
                {
                    Directory.CreateDirectory(archivePath);
                }
            }
            catch (IOException)
            {
                // use application path
                archivePath = applicationPath;
            }

            // The first free index wins: app.log archives to app-yyyyMMdd-1.log, with today's date
            // in place of yyyyMMdd, then to -2 if that file exists, and so on.
            var index = 1;
            while (true)
            {
                var targetFile = string.Format(CultureInfo.InvariantCulture, "{0}-{1}-{2}", name, DateTime.Now.ToString("yyyyMMdd", CultureInfo.InvariantCulture), string.Concat(index, ext));
                var targetPath = Path.Combine(archivePath, targetFile);
                if (!File.Exists(targetPath))
                {
                    return targetPath;
                }
                
                index++;
            }
        }

        #region IDisposable

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        private void Dispose(bool disposing)
        {
            if (disposing)
            {
                // Close disposes the writer; the stream is disposed as well, and disposing an
                // already closed FileStream again has no effect.
                Close();
                if (_currentFileStream != null)
                {
                    _currentFileStream.Dispose();
                }
            }   
        }

        #endregion
    }
}
