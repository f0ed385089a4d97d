/*
 * Resolves a path to a directory: a directory is returned unchanged, a file yields its parent
 * folder.
 */
using System.IO;

namespace Renlarex.Core.Tools
{
	public static class DirectoryHelper
	{
		public static string GetDirectory(string value)
		{
			if (Directory.Exists(value))
			{
				return value;
			}
			if (File.Exists(value))
			{
				return Path.GetDirectoryName(value);
			}
			// Anything that is neither an existing directory nor an existing file throws.
			throw new DirectoryNotFoundException(value);
		}
	}
}
