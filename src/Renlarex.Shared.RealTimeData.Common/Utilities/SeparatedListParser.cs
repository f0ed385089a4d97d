/*
 * Splits and joins separator-separated text in which items can be wrapped in delimiter characters,
 * so that a separator inside a wrapped item does not split it. GetList wraps each item and doubles
 * inner delimiters. GetItems splits the text but keeps the delimiters in each item.
 * RemoveDelimiter unwraps the items and undoes the doubling, and GetListWithoutDelimiter chains
 * these steps together. ParseNameMacroExpressionList calls the quote-aware ParsePairs twice: first
 * to split on semicolons, then to split each pair at ":=".
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;

namespace Renlarex.Shared.RealTimeData.Common.Utilities
{
    public static class SeparatedListParser
    {
        /// <summary>
        /// Builds the current item one character at a time and flips an open flag on each
        /// delimiter; a separator seen while the flag is clear ends the item. For the text 'a;b';c
        /// with separator ; and delimiter ' the result is 'a;b' and c, and a;;b gives a, an empty
        /// item and b. Null or empty text gives an empty array.
        /// </summary>
        public static String[] GetItems(String list, Char separator, Char delimiter)
        {
            List<String> items = new List<String>();

            try
            {
                Boolean delimitersAreOpen;
                String item;
                Char character;

                if (String.IsNullOrEmpty(list))
                    return items.ToArray();

                delimitersAreOpen = false;
                item = String.Empty;

                // The extra separator closes the last item, which would otherwise never be added;
                // a text that already ends in a separator therefore yields a trailing empty item.
                list = list + separator;

                foreach (Char c in list)
                {
                    character = c;

                    item = item + character;

                    // A doubled delimiter flips the flag twice, so 'it''s' ends closed and splits
                    // like any other wrapped item.
                    if (character == delimiter)
                        delimitersAreOpen = delimitersAreOpen == false;

                    if ((character == separator) && (delimitersAreOpen == false))
                    {
                        item = item.Substring(0, item.Length - 1);

                        items.Add(item);
                        item = String.Empty;
                    }
                }
            }
            catch
            {
            }

            // Any exception ends parsing, and the items gathered up to then are returned.
            return items.ToArray();
        }
        /// <summary>
        /// Splits like the single-delimiter overload, but counts nesting depth instead of using a
        /// flag. The start delimiter raises the depth, the end delimiter lowers it, and only a
        /// separator at depth zero ends an item. For example, (a;(b;c));d with ( and ) gives
        /// (a;(b;c)) and d.
        /// </summary>
        public static String[] GetItems(String list, Char separator, Char startDelimiter, Char endDelimiter)
        {
            List<String> items = new List<String>();

            try
            {
                Int32 delimitersOpen;
                String item;
                Char character;

                if (String.IsNullOrEmpty(list))
                    return items.ToArray();

                delimitersOpen = 0;
                item = String.Empty;

                list = list + separator;

                foreach (Char c in list)
                {
                    character = c;

                    item = item + character;

                    if (character == startDelimiter)
                        delimitersOpen++;

                    if (character == endDelimiter)
                        delimitersOpen--;

                    if ((character == separator) && (delimitersOpen == 0))
                    {
                        item = item.Substring(0, item.Length - 1);

                        items.Add(item);
                        item = String.Empty;
                    }
                }
            }
            catch
            {
            }

            return items.ToArray();
        }
        /// <summary>
        /// Joins the items with the separator and wraps each one in the delimiter, so that GetItems
        /// and RemoveDelimiter can split and unwrap the result again. For example, a and it's with
        /// ; and ' give 'a';'it''s', and a null item becomes ''. A null array gives an empty
        /// string.
        /// </summary>
        public static String GetList(String[] items, Char separator, Char delimiter)
        {
            StringBuilder list = new StringBuilder();

            try
            {
                if (items == null)
                    return list.ToString();

                for (Int32 i = 0; i < items.Length; i++)
                {
                    String item = items[i];

                    if (i > 0)
                        list.Append(separator);

                    // The null character as delimiter turns wrapping and doubling off, giving a
                    // plain joined list.
                    if (delimiter != 0)
                        list.Append(delimiter);

                    // Delimiters inside an item are doubled so that RemoveDelimiter restores them.
                    if ((delimiter != 0) && (item != null))
                        item = item.Replace(delimiter.ToString(), delimiter.ToString() + delimiter.ToString());

                    list.Append(item);

                    if (delimiter != 0)
                        list.Append(delimiter);
                }
            }
            catch
            {
            }

            return list.ToString();
        }
        /// <summary>
        /// Splits the list on semicolons using the delimiter that Conversion.GetDelimiter gives for
        /// the data type, unwraps each item, then joins the items again with semicolons and no
        /// delimiter. Empty items are dropped along the way by RemoveDelimiter.
        /// </summary>
        public static String GetListWithoutDelimiter(String list, Char separator, Enumerations.DataTypeSimple dataType)
        {
            Char delimiter = Conversion.GetDelimiter(dataType);
            String[] items;

            items = GetItems(list, ';', delimiter);
            items = RemoveDelimiter(items, delimiter);

            return GetList(items, ';', '\0');
        }
        /// <summary>
        /// Undoes GetList's wrapping: an item that starts and ends with the delimiter loses those
        /// two characters, and each doubled delimiter inside it collapses to one, so 'it''s'
        /// becomes it's. Other items are copied unchanged.
        /// </summary>
        public static String[] RemoveDelimiter(String[] items, Char delimiter)
        {
            List<String> items2 = new List<String>();

            try
            {
                if (items == null)
                    return items2.ToArray();

                foreach (String item in items)
                {
                    String item2;

                    // Null and empty items are left out, so the result can be shorter than the
                    // input.
                    if (String.IsNullOrEmpty(item))
                        continue;

                    item2 = item;

                    // The length check leaves a lone delimiter character as it is, since it both
                    // starts and ends with the delimiter but has no inner text.
                    if ((item2.Length > 1) && item2.StartsWith(delimiter.ToString(CultureInfo.InvariantCulture)) && item2.EndsWith(delimiter.ToString(CultureInfo.InvariantCulture)))
                    {
                        item2 = item2.Substring(1, item2.Length - 2);
                        item2 = item2.Replace(delimiter.ToString() + delimiter.ToString(), delimiter.ToString());
                    }

                    items2.Add(item2);
                }
            }
            catch
            {
            }

            return items2.ToArray();
        }
        /// <summary>
        /// Parses text such as a:=1;b:="x;y" into a map from name to expression text; here a maps
        /// to 1 and b maps to "x;y" with its quotes kept. Returns null rather than an empty map for
        /// null or empty text, or when no pairs are found.
        /// </summary>
        public static Dictionary<String, String> ParseNameMacroExpressionList(String text)
        {
            Dictionary<String, String> expressionList = null;

            if (!String.IsNullOrEmpty(text))
            {
                var pairs = ParsePairs(text, ";");

                if (pairs != null && pairs.Count > 0)
                {
                    expressionList = new Dictionary<String, String>();

                    foreach (var pair in pairs)
                    {
                        var items = ParsePairs(pair, ":=");

                        // Dictionary.Add throws on a repeated name, and that exception leaves this
                        // method.
                        expressionList.Add(items[0], items[1]);
                    }
                }
            }

            return expressionList;
        }

        /// <summary>
        /// Splits the trimmed text at a separator of one or two characters, ignoring separators
        /// inside double quotes; quotes stay in the terms. With one character, every separator ends
        /// a term and empty terms are skipped. With two characters, only the first match splits,
        /// giving the text before it and the untouched rest.
        /// </summary>
        static private List<String> ParsePairs(String text, String separator)
        {
            List<String> list = new List<String>();

            // Enthält der Parameter mehrere Einträge?
            Int32 iOffset = 0;
            // True while inside a quoted part, where separators are copied as ordinary characters.
            Boolean bSkipSemikolon = false;
            String sTerm = "";

            // Leerzeichen am Anfang und am Ende entfernen
            text = text.Trim();
            do
            {
                if (text.Length >= (iOffset + 1))
                {
                    String sChar = text.Substring(iOffset, 1);
                    if (bSkipSemikolon)
                    {
                        // Zeichen überspringen
                        if (sChar == "\"")
                        {
                            // For a doubled quote, both characters are copied and the second is
                            // skipped so it is not read as the closing quote.
                            if (IsNextChar(text, iOffset, "\""))
                            {
                                // Anführungszeichen sind maskiert
                                sTerm += "\"\"";
                                iOffset += 1;
                            }
                            else
                            {
                                // Ende Überspringung
                                sTerm += "\"";
                                bSkipSemikolon = false;
                            }
                        }
                        else
                        {
                            sTerm += sChar;
                        }
                    }
                    else
                    {
                        if (sChar == "\"")
                        {
                            // Anführungszeichen
                            sTerm += "\"";
                            bSkipSemikolon = true;
                        }
                        else
                        {
                            if (separator.Length == 1)
                            {
                                if (sChar == separator)
                                {
                                    // Ende des Datenlements
                                    if (sTerm.Length > 0)
                                    {
                                        list.Add(sTerm);
                                    }

                                    sTerm = "";
                                }
                                else
                                {
                                    sTerm += sChar;
                                }
                            }
                            else // separator.Length = 2
                            {
                                if (sChar == separator.Substring(0, 1))
                                {
                                    if (IsNextChar(text, iOffset, separator.Substring(1, 1)))
                                    {
                                        // Ende des Datenlements
                                        list.Add(sTerm);
                                        // The part before the separator is added even when empty;
                                        // the rest after the two separator characters is taken
                                        // verbatim, quotes included.
                                        list.Add(text.Substring(iOffset + 2));

                                        sTerm = "";
                                        // Moving the offset to the end makes the check after the
                                        // increment leave the loop.
                                        iOffset = text.Length; // exit loop
                                    }
                                    else
                                    {
                                        sTerm += sChar;
                                    }
                                }
                                else
                                {
                                    sTerm += sChar;
                                }
                            }
                        }
                    }
                }

                iOffset += 1;
                if (text.Length < (iOffset + 1))
                    break;
            } while (true);

            // das letzte Datenelement muss in die Collection eingelesen werden
            if (!String.IsNullOrEmpty(sTerm))
            {
                // A quote left open at the end gets its closing quote added, so "abc becomes
                // "abc".
                if (bSkipSemikolon)
                {
                    sTerm += "\"";
                }

                list.Add(sTerm);
            }

            return list;
        }

        /// <summary>
        /// True only when a character follows the offset and equals nextChar; at the last position
        /// it returns false.
        /// </summary>
        static Boolean IsNextChar(String stext, Int32 offset, String nextChar)
        {
            Boolean bReturnValue = false;
            if (stext.Length >= (offset + 2))
            {
                bReturnValue = (stext.Substring(offset + 1, 1) == nextChar);
            }
            return bReturnValue;
        }
    }
}
