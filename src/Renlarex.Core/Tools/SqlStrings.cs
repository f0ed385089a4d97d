using System;

namespace Renlarex.Core.Tools
{
	public static class SqlStrings
	{
		/// <summary>
		/// Connects two SQL clauses with the 'or' keyword. Performs a safe cat between two strings.
		/// Returns the not empty/null half or an empty string.
		/// </summary>
		/// <param name="clause">The clause.</param>
		/// <param name="argument">The argument.</param>
		/// <returns></returns>
		public static string ClauseOr(string clause, string argument)
		{
			return ClauseOr(clause, argument, true);
		}

		public static string ClauseOr(string clause, string argument, bool isValidArgument)
		{
			string result = string.Empty;
			if (isValidArgument && !string.IsNullOrEmpty(argument))
			{
				if (!String.IsNullOrEmpty(clause))
				{
					result = clause + " OR " + argument;
				}
				else
					result = argument;
			}
			else if (!String.IsNullOrEmpty(clause))
				result = clause;
			
			return result;
		}

		/// <summary>
		/// Connects two SQL clauses with the 'and' keyword. Performs a safe cat between two strings.
		/// Returns the not empty/null half or the clause.
		/// </summary>
		/// <param name="clause">The clause.</param>
		/// <param name="argument">The argument.</param>
		/// <returns></returns>
		public static string ClauseAnd(string clause, string argument)
		{
			return ClauseAnd(clause, argument, true);
		}

		public static string ClauseAnd(string clause, string argument, bool isValidArgument)
		{
			string result = null;

			if (isValidArgument && !String.IsNullOrEmpty(argument))
			{
				if (!String.IsNullOrEmpty(clause))
				{
					result = clause + " AND " + argument;
				}
				else
					result = argument;
			}
			else
				result = clause;
			return result;
		}

		/// <summary>
		/// Limited to ASCII only for SQL Server &lt; SQL 2005
		/// </summary>
		/// <param name="source"></param>
		/// <returns></returns>
		/// <remarks></remarks>
		public static string ToSqlString(string source)
		{
			return ToSqlString(source, false);
		}

		/// <summary>
		/// Limited to ASCII only for SQL Server &lt; SQL 2005
		/// </summary>
		public static string ToSqlString(string source, bool allowEmptyString)
		{
			return ToSqlString(source, allowEmptyString, false);
		}

		/// <summary>
		/// Returns a quoted string, according to SQL Server 80 (2000), 90 (2005), 100 (2008) or later standards.
		/// If you're using any other SQL Server, make sure you know if it supports Unicode or not.
		/// </summary>
		/// <param name="source">The string to convert to SQL-String.</param>
		/// <param name="allowEmptyString">If true, an empty quoted string is returned instead of the Null SQL-expression.</param>
		/// <param name="isUnicode">If true, N'' will be returned instead of the '' quoted string.</param>
		/// <returns></returns>
		public static string ToSqlString(string source, bool allowEmptyString, bool isUnicode)
		{
			if (string.IsNullOrEmpty(source))
			{
				if (allowEmptyString)
				{
					return isUnicode ? "N''" : "''";
				}

				return "Null";
			}

			return (isUnicode ? "N" : "") + "'" + source.Replace(@"'", @"''") + "'";
		}

		public static string ToSqlString(object expression)
		{
			return ToSqlString(expression, false);
		}

		public static string ToSqlString(object expression, bool allowEmptyString)
		{
			return ToSqlString(expression, allowEmptyString, false);
		}

		public static string ToSqlString(object expression, bool allowEmptyString, bool isUnicode)
		{
			return ToSqlString(ConversionHelper.ToString(expression), allowEmptyString, isUnicode);
		}

		/// <summary>
		/// Pick a string (which should contain SQL server wild-cards %) 
		/// and add a % at the end, so by default it searches for startswith ...
		/// </summary>
		/// <param name="query">The string.</param>
		/// <returns></returns>
		public static string TrimQuery(string query)
		{
			query = query ?? string.Empty;
			string query_mod = query.TrimEnd(' ');

			// Convert wildcards to SQL Wildcars...
			query_mod = query_mod.CustomReplace("%", "*");

			// where end in %
			if (query_mod.Length > 0 && (query_mod.Substring(query_mod.Length - 1) == "%"))
				return query_mod;

			// add last character %
			return query_mod + "%";
		}

		/// <remarks>
		/// Works only for chars encoded in ANSI (System default), no support for UTF8!
		/// To convert libraries where localized or Unicode enabled or UTF8 appers you must convert the Ansi representation back to UTF8.
		/// </remarks>
		public static string SqlStringToString(string source)
		{
			string result = null;
			string text = null;

			if (string.IsNullOrEmpty(source)) return null;
			if ((source == "Null")) return null;

			if ((source.StartsWith("N")))
			{
				text = source.Substring(1);
			}
			else
			{
				text = source;
			}

			if (text.Substring(0, 1) == "'" & text.Substring(text.Length - 1) == "'" && text.Substring(1, text.Length - 2).Replace("''", "#").IndexOf("'", StringComparison.Ordinal) == -1)
			{
				result = text.Substring(1, text.Length - 2).Replace("''", "'");
			}
			return result;
		}
	}
}
