using System;
using System.IO;
using System.Text.RegularExpressions;

namespace Renlarex.Core.Tools
{
	public static class FileNameApi
	{
		#region GetUniversalName (Public)
		/// <summary>
		/// Get UNC path (universal path) of the given mapped path
		/// </summary>
		/// <param name="mappedPath">Mapped path (e.g. Z:\Myfile.txt)</param>
		/// <returns>
		/// Universal path (e.g. \\MyServer\Public\Docs\MyFile.txt)
		/// or 
		/// empty string in case of error
		/// </returns>
		public static string GetUniversalName(string mappedPath)
		{
			using (var api = new SystemUtilities.WinAPIProvider())
			{
				var result = api.GetUniversalName(mappedPath);
				return result ?? "";
			}
		}
		#endregion

		public static string AddDefaultExtension(string fileName, string defaultExt)
		{
			var result = fileName;
			// Only adds when none exists: "report" with "txt" gives "report.txt"; "report.csv"
			// stays as it is.
			if (Path.HasExtension(fileName) == false)
			{
				result = Path.ChangeExtension(fileName, defaultExt);
			}
			return result;
		}

		public static string FileNameRemoveChars(string fileName)
		{
			// Replaces each of \ / : * ? < > | with an underscore, e.g. "a/b:c" becomes "a_b_c".
			fileName = Regex.Replace(fileName, "[\\\\/:*?<>|]", "_");
			return fileName;
		}
	}
}
