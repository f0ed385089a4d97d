/*
 * Derives paired server and client file names by replacing a path's extension: data/msg.tmp
 * becomes data/msg.server or data/msg.client, and a name without an extension gets one added.
 */
using System.IO;

namespace Renlarex.Core.FileChannel
{
    internal static class ChangeFileExtension
    {
        private const string ServerExtension = "server";
        private const string ClientExtension = "client";

        public static string ChangeFileNameToServerExtension(string fileName)
        {
            return Path.ChangeExtension(fileName, ServerExtension);
        }

        public static string ChangeFileNameToClientExtension(string fileName)
        {
            return Path.ChangeExtension(fileName, ClientExtension);
        }
    }
}
