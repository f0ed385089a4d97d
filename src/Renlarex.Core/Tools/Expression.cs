/*
 * Handles lists and settings that are held in a single string. Assemble joins values, Disassemble
 * splits them with quote handling, and Count and Parse split on a delimiter and pick pieces by
 * 1-based position. GetParameter and SetParameter read and write name:=value entries, and both
 * rely on DoParameterAnalyse to find where a value starts and how long it is. ContainsSubstring
 * combines Count and Parse. Positions come from Strings.InStr, so they are 1-based and 0 means not
 * found. Assemble, Count, Parse and ContainsSubstring fall back to a semicolon when the delimiter
 * is null or empty.
 */
using System;
using System.Collections;
using System.Linq;
using System.Text;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Renlarex.Core.Tools
{
	/// <summary>
	/// Funktions Sammlung von Funktionen, die aus der Vergangenheit stammen und
	/// nach und nach konvertiert werden.
	/// </summary>
    public static class Expression
	{
		#region Normale Funktionen

		#region Assemble
		public static string Assemble(string separator, params string[] arguments)
		{
			separator = (string.IsNullOrEmpty(separator) ? ";" : separator);
			return string.Join(separator, arguments);
		}

		#endregion

		#region Disassemble

		public static string[] Disassemble(string expression)
		{
			return Disassemble(expression, ";", "\'", false);
		}

		public static string[] Disassemble(string expression, string columnSeparator)
		{
			return Disassemble(expression, columnSeparator, "\'", false);
		}

		public static string[] Disassemble(string expression, string columnSeparator, string textSeparator)
		{
			return Disassemble(expression, columnSeparator, textSeparator, false);
		}

		public static string[] Disassemble(string expression, string columnSeparator, string textSeparator, bool oemToAnsi)
		{
            bool isInQuotationMarks = false;
		    var expressionContent = new StringBuilder();
			int index;

			if (string.IsNullOrEmpty(expression))
			{
				return Array.Empty<string>();
			}

			if (oemToAnsi)
			{
				expression = ConversionHelper.OemToAnsi(expression);
			}

			var expressionArray = new ArrayList();
			// Scans one character at a time. A column separator ends the current field only
			// outside quotes, and each field is trimmed when it is stored. Example with ";" and
			// "'": a; 'b;c' ; 'it''s' yields a, b;c and it's.
			for (index = 0; index < expression.Length; index++)
			{
				var expressionContentChar = expression.Substring(index, 1);
				if (expressionContentChar == columnSeparator)
				{
					if (isInQuotationMarks)
					{
						expressionContent.Append(expression.Substring(index, 1));
					}
					else
					{
						expressionArray.Add(expressionContent.ToString().Trim());
						expressionContent = new StringBuilder();
					}
				}
				else if (expressionContentChar == textSeparator)
				{
					if (isInQuotationMarks)
					{
						// Inside quotes, a doubled text separator stands for one literal
						// separator, and index++ skips its second half so that it does not close
						// the quote.
						if ((index + 1 < expression.Length) && (expression.Substring(index + 1, 1) == textSeparator))
						{
							expressionContent.Append(expression.Substring(index, 1));
							index++;
						}
						else
						{
							isInQuotationMarks = false;
						}
					}
					else if (expressionContent.ToString().TrimStart(new char[0]).Length == 0)
					{
						// A quote opens only when the field so far is blank, so a quote inside
						// unquoted text such as ab'c is kept as a literal character.
						isInQuotationMarks = true;
					}
					else
					{
						expressionContent.Append(expression.Substring(index, 1));
					}
				}
				else
				{
                    expressionContent.Append(expressionContentChar);
				}
			}

			// The last field is always added, so a trailing separator gives a trailing empty field
			// and any non-empty input returns at least one element.
			expressionArray.Add(expressionContent.ToString().Trim());
			return (string[])expressionArray.ToArray(typeof(string));
		}
		#endregion

		#region Count

		public static int Count(string expression, string delimiter)
		{
			if (string.IsNullOrEmpty(expression))
			{
				return 0;
			}

			delimiter = (string.IsNullOrEmpty(delimiter) ? ";" : delimiter);
			var strArray =
				expression.Split(new[] { delimiter }, StringSplitOptions.None);
			// Returns the number of pieces, which is one more than the number of delimiters:
			// "a;b;" gives 3.
			return strArray.GetLength(0);
		}

		public static int Count(string expression)
		{
			return Count(expression, ";");
		}
		#endregion

		#region Parse

		public static string Parse(string expression, short index, string delimiter)
		{
			string text = "";
			if (!string.IsNullOrEmpty(expression))
			{
				delimiter = (string.IsNullOrEmpty(delimiter) ? ";" : delimiter);
				// The whole expression is trimmed before splitting, but single pieces are not, so
				// Parse("a; b", 2) returns " b".
				var array = expression.Trim().Split(new[] { delimiter }, StringSplitOptions.None);
				// index is 1-based; zero, a negative value or an index past the last piece yields
				// the empty string.
				if ((array.GetLength(0) >= (int)index) & (index > 0))
				{
					text = array[index - 1];
				}
			}

			return text;
		}

		public static string Parse(string expression, short index)
		{
			return Parse(expression, index, ";");
		}

		#endregion

		#region Parameter
		public static string GetParameter(this string expression, string argument)
		{
			return GetParameter(expression, argument, "");
		}

		public static string GetParameter(string expression, string argument, string defaultValue)
		{
			string result;
			short offset = 0;
			short length = 0;
			bool quotationmarks = false;

			// offset is the 1-based start of the value, or 0 when the parameter is absent, and
			// length is its character count without surrounding quotes.
			DoParameterAnalyse(expression, argument, out offset, out length, out quotationmarks);
			if (offset == 0)
			{
				result = defaultValue;
			}
			else
			{
				var @string = Convert.ToString('"');
                // The extracted value is passed to StringExtensions.CustomReplace with a quote and
                // a doubled quote as arguments.
                result = StringExtensions.CustomReplace(
					expression.Substring(offset - 1, length),
					Convert.ToString('"'), @string + Convert.ToString('"'));
			}

			return result;
		}

        public static string SetParameter(string expression, string parameter, string value)
		{
			short offset = 0;
			short length = 0;
			bool quotationmarks = false;

			DoParameterAnalyse(expression, parameter, out offset, out length, out quotationmarks);
			// When the parameter is absent, the entry is appended as "; name:=value", and the
			// value is quoted only if it contains a semicolon.
			if (offset == 0)
			{
				if (Strings.InStr(value, ";", CompareMethod.Binary) == 0)
				{
					expression = expression + "; " + parameter + ":=" + value;
				}
				else
				{
					expression = expression + "; " + parameter + ":=\"" + value + "\"";
				}
			}
			else if (Strings.InStr(value, ";", CompareMethod.Binary) == 0 | quotationmarks)
			{
				// If the old value was quoted, offset already points inside the quotes, so the new
				// value lands between the existing quote marks.
				expression = expression.Substring(0, offset - 1) + value + expression.Substring(offset + length - 1);
			}
			else
			{
				expression = expression.Substring(0, offset - 1) + "\"" + value + "\"" + expression.Substring(offset + length - 1);
			}

			return expression;
		}

		/// <summary>
		/// Die Esxpression nach einem Parameter durchsuchen.
		/// </summary>
		/// <param name="expression">Der Text</param>
		/// <param name="parameterName">Der gesuchte Parameter</param>
		private static void DoParameterAnalyse(string expression, string parameterName, out short offset, out short length, out bool quotationmarks)
		{
			int startIndex = 0;
			string text;

			offset = 0;
			length = 0;
			quotationmarks = false;
			while (true)
			{
				// CompareMethod.Text matches the name case-insensitively, and each pass restarts
				// one character after the previous hit.
				startIndex = Strings.InStr(startIndex + 1, expression, parameterName, CompareMethod.Text);

				bool isValidHit = (startIndex > 0);
				// Count returns the number of quotes plus one, so an odd result means an even
				// number of quotes precede the hit and it lies outside any quoted value.
				isValidHit = (isValidHit && Count(expression.Substring(0, startIndex), Convert.ToString('"')) % 2 == 1);
				if (startIndex > 1)
				{
					// The character just before the name must be a space or a semicolon, so "Ort"
					// does not match inside "Wohnort".
					isValidHit = (isValidHit && Strings.InStr(" ;", expression.Substring(startIndex - 1 - 1, 1), CompareMethod.Binary) > 0);
				}

				if (isValidHit)
				{
					// Example: in Name:=Max; Ort:="A;B" the name Ort sits at 12. offset starts at
					// 15, moves past := to 17 and past the opening quote to 18, where A is.
					offset = (short)(startIndex + parameterName.Length);
					text = expression.Substring(startIndex + parameterName.Length - 1);
					offset = (short)((int)offset + (text.Length - text.TrimStart(new char[0]).Length));
					text = text.TrimStart(new char[0]);
					// A hit that is not followed by := is ignored and the search continues.
					if (text.StartsWith(":=", StringComparison.Ordinal))
					{
						offset = (short)((int)offset + 2);
						text = text.Substring(2);
						offset = (short)((int)offset + (text.Length - text.TrimStart(new char[0]).Length));
						text = text.TrimStart(new char[0]);
						if (text.Length == 0)
						{
							// An empty value leaves offset set with length 0, so GetParameter
							// returns an empty string rather than the default.
							break;
						}

						if (Conversions.ToChar(text.Substring(0, 1)) == '"')
						{
							offset = (short)((int)offset + 1);
							int quotePosition = 2;
							while (true)
							{
								// A quote directly followed by another quote is an escaped pair
								// and is skipped; the first single quote closes the value. For
								// "A;B" the closing quote is at 5, which gives length 3.
								quotePosition = Strings.InStr(quotePosition, text, Convert.ToString('"'), CompareMethod.Binary);
								if (quotePosition <= 0 || quotePosition >= text.Length || text[quotePosition] != '"')
								{
									break;
								}

								quotePosition = (short)(quotePosition + 2);
							}

							// quotePosition is the 1-based position of the closing quote, so
							// quotePosition - 2 counts the characters between the quotes; an
							// unclosed value runs to the end.
							length = (short)(quotePosition - 2);
							if (length < 0)
							{
								length = (short)(text.Length - 1);
							}

							quotationmarks = true;
							break;
						}

						// An unquoted value runs to the next semicolon, keeping any spaces before
						// it, or to the end of the text.
						length = (short)(Strings.InStr(text, ";", CompareMethod.Binary) - 1);
						if (length < 0)
						{
							length = (short)text.Length;
						}

						quotationmarks = false;
						break;
					}
				}

				// The search ends once no further occurrence exists, and offset stays 0 if no
				// valid hit was found.
				if (startIndex == 0)
				{
					break;
				}
			}
		}

		#endregion

		#region ContainsSubstring

		public static bool ContainsSubstring(string findIn, string value)
		{
		    return ContainsSubstring(findIn, value, ";");
		}

		public static bool ContainsSubstring(string findIn, string value, string delimiter)
		{
			if (string.IsNullOrEmpty(findIn) || string.IsNullOrEmpty(value))
			{
				return false;
			}

			if (string.IsNullOrEmpty(delimiter))
			{
				delimiter = ";";
			}

			var items = Count(findIn, delimiter);
			if (items == 0) return false;

			for (var i = 1; i <= items; i++)
			{
				// Pieces are compared exactly and case-sensitively without per-piece trimming, so
				// "a; b" does not contain "b".
				var splitValue = Parse(findIn, Convert.ToInt16(i), delimiter);
				if (splitValue != value)
				{
					continue;
				}

				return true;
			}

			return false;
		}

		#endregion

		#endregion
	}
}
