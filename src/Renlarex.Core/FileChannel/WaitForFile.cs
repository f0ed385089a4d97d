/*
 * Polls the file system every 10 ms, for one named file or for any *.server file in a directory.
 */
using System.IO;
using System.Threading;

namespace Renlarex.Core.FileChannel
{
    internal static class WaitForFile
    {
        public static bool Wait(string filename)
        {
            // 120000 rounds of at least 10 ms each give a timeout of at least 1200 seconds, about
            // 20 minutes.
            for (int i = 120000; i > 0; i--)
            {
                Thread.Sleep(10);
                if (File.Exists(filename))
                {
                    return true;
                }
            }
            return false;
        }

        public static string InfiniteWait(string directoryToWatch)
        {
            string[] files;
            while (true)
            {
                files = Directory.GetFiles(directoryToWatch, "*.server");
                if (files.Length > 0) break;
                Thread.Sleep(10);
            }

            // With several matches, which path comes first depends on the order Directory.GetFiles
            // returns.
            return files[0];
        }
    }
}
