using System;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Removes sensitive information from logs and exceptions.
	/// </summary>
	internal static class ExceptionSanitizer
	{
		/// <summary>
		/// Removes the password from a command text. <example>SqlConnection.CreateAuthenticationCommand.</example>
		/// </summary>
		/// <returns>Command text cut after the word PASSWORD, followed by "...", or the unchanged text.</returns>
		internal static string SanitizeCommandText(string commandText)
		{
			const string TRUNCATED_TEXT = "...";
			try {
				int length = commandText.Length;
				CutFollowing(ref commandText, "PASSWORD");
				if (length > commandText.Length) {
					return commandText + TRUNCATED_TEXT;
				}
			}
			catch (Exception e) {
				Logger.LogError(string.Format("SanitizeCommandText: {0}", e));
			}
			return commandText;
		}

		private static void CutFollowing(ref string text, string startText)
		{
			if (startText.Length >= text.Length) {
				return;
			}
			int start = text.IndexOf(startText, 0, StringComparison.OrdinalIgnoreCase);
			if (start != -1) {
				text = text.Remove(start + startText.Length);
			}
		}
	}
}
