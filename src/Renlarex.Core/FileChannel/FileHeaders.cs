using System;
using System.IO;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Binary;

namespace Renlarex.Core.FileChannel
{
    [Serializable]
    internal class ChannelFileData
    {
        private readonly byte[] _mStreamBytes;

        /// <summary>
        ///     Populates all properties, that are needed for the formatters to
        ///     successully send a message
        /// </summary>
        /// <param name="url">The url to the formatter</param>
        /// <param name="headers">Headers to prepare the formatter</param>
        /// <param name="stream">Stream with payload to process</param>
        public ChannelFileData(string url, ITransportHeaders headers, Stream stream)
        {
            string objUri;
            var uri = FileChannelHelper.Parse(url, out objUri);
            Uri = uri == null ? url : objUri;
            Header = headers;

            _mStreamBytes = new byte[stream.Length];
            stream.Read(_mStreamBytes, 0, (int) stream.Length);
            stream.Position = 0;
        }

        /// <summary>
        ///     The uri
        /// </summary>
        public string Uri { get; private set; }

        /// <summary>
        ///     Headers used by the formatters
        /// </summary>
        public ITransportHeaders Header { get; private set; }

        /// <summary>
        ///     Return a new stream, that represents the incoming stream
        /// </summary>
        public Stream Stream
        {
            get{ return new MemoryStream(_mStreamBytes, false); }
        }
    }

    /// <summary>
    ///     Issues the writing of a message data to a file
    /// </summary>
    internal static class ChannelFileTransportWriter
    {
        /// <summary>
        ///     Writes the incoming data to a file
        /// </summary>
        /// <param name="data">The data to write to file</param>
        /// <param name="serverPath">Directory to place file in</param>
        /// <param name="fileName">Name of the file to write to</param>
        /// <returns>The full url of the file, if the write was a success</returns>
        public static string Write(ChannelFileData data, string serverPath, string fileName)
        {
            if (fileName == null)
            {
                fileName = Path.Combine(serverPath, Guid.NewGuid() + ".chn.server");
            }
            string tempFileName = fileName + "_Temp";

            IFormatter formatter = new BinaryFormatter();

            using (var stream = new FileStream(tempFileName, FileMode.Create, FileAccess.Write, FileShare.None))
            {
                // Using formatting and writing it to a file
                formatter.Serialize(stream, data);
            }

            File.Move(tempFileName, fileName);

            return fileName;
        }
    }
}
