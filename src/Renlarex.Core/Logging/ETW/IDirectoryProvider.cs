/*
 * Contract for one directory at LocalPath that callers can test with Exists, create with Create
 * and list with GetFileList.
 */
using System.Collections.Generic;

namespace Renlarex.Core.Logging.ETW
{
    public interface IDirectoryProvider
    {
        string ErrorMessage { get; set; }

        string LocalPath { get; set; }

        bool Create();

        bool Exists();

        IEnumerable<string> GetFileList();
    }
}
