/*
 * Turns Accept and Accept-Language header values into lists of normalized strings or ContentType
 * objects. Each string-parsing method routes through ParseHeaderString, which splits the header at
 * commas and keeps each entry's lowercased value. When a parameter name is given, it also keeps
 * the first parameter if that parameter begins with the name; callers then reshape each entry.
 * Entries stay in header order, and quality values are discarded rather than used for sorting.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Mime;

namespace Renlarex.Shared.Web
{
    public static class HttpHeaderParser
    {
        public static List<string> AcceptLanguageToList(string acceptLanguage)
        {
            var resultList = new List<string>();
            if (String.IsNullOrEmpty(acceptLanguage))
            {
                return resultList;
            }

            // Passing null as the parameter name drops every parameter, so "en-us;q=0.8, DE" gives
            // the entries "en-us" and "de", which become "en-US" and "de".
            ParseHeaderString(acceptLanguage, null, item =>
            {
                string[] itemArray = item.Split('-');
                // Empty entries, such as one left by a trailing comma, are skipped.
                if (itemArray.Length == 0 || itemArray[0].Length == 0)
                {
                    return;
                }

                // A tag with an empty region like "en-" becomes "en"; tags with more than two
                // parts keep only the first two, so "zh-hant-tw" becomes "zh-HANT".
                if (itemArray.Length == 1 ||
                    (itemArray.Length > 1 && itemArray[1].Length == 0))
                {
                    resultList.Add(itemArray[0].ToLower());
                }
                else
                {
                    resultList.Add(String.Format("{0}-{1}", itemArray[0].ToLower(), itemArray[1].ToUpper()));
                }
            });
            return resultList;
        }

        public static List<string> AcceptMediaTypeToList(string acceptMediaType)
        {
            var resultList = new List<string>();
            if (!String.IsNullOrWhiteSpace(acceptMediaType))
            {
                // Only a first parameter starting with "type" is kept:
                // "application/xml;type=a;q=1, text/html;q=0.5" yields "application/xml;type=a"
                // and "text/html".
                ParseHeaderString(acceptMediaType, "type", resultList.Add);
            }
            return resultList;
        }

        public static List<ContentType> AcceptMediaTypeToContentTypeList(string acceptMediaType)
        {
            return AcceptMediaTypeToContentTypeList(new List<ContentType>(), acceptMediaType);
        }

        public static List<ContentType> AcceptMediaTypeToContentTypeList(IEnumerable<MediaType> mediaTypes)
        {
            // Each MediaType is mapped to its string through MediaTypeNames.GetMediaType and
            // wrapped in a ContentType, keeping the input order.
            return mediaTypes.Select(mediaType => new ContentType(MediaTypeNames.GetMediaType(mediaType))).ToList();
        }

        /// <summary>
        /// Appends to the given list, creating one when it is null, and returns that same list; an
        /// entry ContentType cannot parse, such as an empty one, makes the constructor throw and
        /// aborts the call.
        /// </summary>
        public static List<ContentType> AcceptMediaTypeToContentTypeList(List<ContentType> resultList,
            string acceptMediaType)
        {
            resultList = resultList ?? new List<ContentType>();
            if (!String.IsNullOrWhiteSpace(acceptMediaType))
            {
                ParseHeaderString(acceptMediaType, "type", item => { resultList.Add(new ContentType(item)); });
            }
            return resultList;
        }

        private static void ParseHeaderString(string toParse, string acceptedExtension, Action<string> AddToList)
        {
            foreach (string media in toParse.Split(','))
            {
                string[] mediaTypeArray = media.Split(';');
                if (mediaTypeArray.Length == 0)
                {
                    continue;
                }

                // Only space characters are trimmed, and the value is lowercased with the current
                // culture.
                string value = mediaTypeArray[0].Trim(' ').ToLower();
                if (mediaTypeArray.Length == 1)
                {
                    AddToList(value);
                }
                else
                {
                    // Only the parameter directly after the value is examined; in "text/html;
                    // level=1; type=a" the type parameter is ignored because level comes first.
                    string extension = mediaTypeArray[1].Trim(' ').ToLower();
                    if (acceptedExtension != null && extension.StartsWith(acceptedExtension))
                    {
                        AddToList(value + ";" + extension);
                    }
                    else
                    {
                        AddToList(value);
                    }
                }
            }
        }
    }
}
