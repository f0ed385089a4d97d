/*
 * Parses file-scheme channel URLs into a channel part and an object URI, and copies a message
 * stream into a file line by line. Parse is shared by both channel halves and the client sink,
 * which all use the channel part as the directory that request files go to.
 */
using System;
using System.IO;

namespace Renlarex.Core.FileChannel
{
    internal static class FileChannelHelper
    {
        public const string ProtocolName = "file";
        public const string ProtocolSeparator = "://";
        public const string ProtocolPrefix = "file://";

        public static string Parse(string url, out string objectUri)
        {
            objectUri = null;
            if (!url.StartsWith(ProtocolPrefix, StringComparison.Ordinal))
            {
                return null;
            }

            var start = url.IndexOf(ProtocolSeparator, 0, url.Length, StringComparison.Ordinal) + 3;
            var end = url.LastIndexOf("/", StringComparison.Ordinal);
            string channelUri;
            if (start < end)
            {
                channelUri = url.Substring(start, end - start);
                objectUri = url.Substring(end + 1);
            }
            else
            {
                channelUri = url.Substring(start);
            }
            return channelUri;
        }

        public static void WriteMessageToFile(Stream stream, string fileName)
        {
            var streamWriter = new StreamWriter(fileName);
            var streamReader = new StreamReader(stream);

            string line;
            while ((line = streamReader.ReadLine()) != null)
            {
                streamWriter.WriteLine(line);
            }
            streamWriter.Flush();
            streamWriter.Close();

            // Rewinding lets the caller read the same stream again after the copy, so the stream
            // must be seekable.
            stream.Position = 0;
        }
    }
}
