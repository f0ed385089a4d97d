/*
 * Helpers for values crossing COM interop. Optional arguments arrive as System.Reflection.Missing
 * and are either replaced or tested, and null strings become empty. A registered in-process server
 * DLL path is also looked up in HKEY_CLASSES_ROOT: the ProgId lookup reads a class id and passes
 * it to the class-id lookup.
 */
using Microsoft.Win32;
using System;
using System.Globalization;

namespace Renlarex.Core.Tools
{
	public static class COMInteropHelper
	{
		#region "methods"
		/// <summary>
		/// Missing becomes null; any other value, null included, is left unchanged.
		/// </summary>
		public static void HandleOptional(ref object variantDefault)
		{
			HandleOptional(ref variantDefault, null);
		}

		public static void HandleOptional(ref object variantDefault, object valueIfMissing)
		{
			if (variantDefault is System.Reflection.Missing)
			{
				variantDefault = valueIfMissing;
			}
		}

		public static void HandleString(ref string value)
		{
			if (value == null)
			{
				value = string.Empty;
			}
		}

		public static bool OptionalValueExist(object variantDefault)
		{
			return !(variantDefault is System.Reflection.Missing);
		}

		public static string GetRegisteredComDllPathByProgId(string progId)
		{
			if (string.IsNullOrEmpty(progId))
			{
				throw new ArgumentNullException(nameof(progId));
			}

			// A missing CLSID key or an empty default value falls through to string.Empty instead
			// of throwing.
			var progIdKey = Registry.ClassesRoot.OpenSubKey(progId + "\\CLSID");
			if (progIdKey != null)
			{
				var classId = Convert.ToString(progIdKey.GetValue(""), CultureInfo.InvariantCulture);
				if (!string.IsNullOrEmpty(classId))
				{
					return GetRegisteredComDllPathByClassId(classId);
				}
			}
			return string.Empty;
		}

		public static string GetRegisteredComDllPathByClassId(string classId)
		{
			if (string.IsNullOrEmpty(classId))
			{
				throw new ArgumentNullException(nameof(classId));
			}

			// The default value of this key holds the server path; Convert.ToString turns an
			// absent value into an empty string.
			var key = Registry.ClassesRoot.OpenSubKey("CLSID\\" + classId + "\\InprocServer32");
			if (key != null)
			{
				return Convert.ToString(key.GetValue(""), CultureInfo.InvariantCulture);
			}

			return string.Empty;
		}
		#endregion
	}
}
