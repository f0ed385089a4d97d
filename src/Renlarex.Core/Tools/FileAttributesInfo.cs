/*
 * Copies the name, full path and file version from a FileVersionInfo. Name comes from the version
 * resource's original filename, not from the file on disk.
 */
using System.Diagnostics;

namespace Renlarex.Core.Tools
{
	public class FileAttributesInfo
	{
		public FileAttributesInfo(FileVersionInfo fileVersionInfo)
		{
			Name = fileVersionInfo.OriginalFilename;
			PathAndName = fileVersionInfo.FileName;
			Version = fileVersionInfo.FileVersion;
		}

		public string Name { get; private set; }
		public string PathAndName { get; private set; }
		public string Version { get; private set; }
	}
}
