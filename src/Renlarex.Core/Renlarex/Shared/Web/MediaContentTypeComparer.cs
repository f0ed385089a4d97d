/*
 * Compares ContentType values for hashed collections and LINQ set operations, either by media type
 * alone or by media type plus the "type" parameter, ignoring case in both modes.
 */
using System;
using System.Collections.Generic;
using System.Net.Mime;

namespace Renlarex.Shared.Web
{
    public class MediaContentTypeComparer : IEqualityComparer<ContentType>
    {
        /// <summary>
        /// Fixed at construction; Equals and GetHashCode both read it, so items that compare equal
        /// also hash alike.
        /// </summary>
        private bool _compareTypeParameter;

        /// <summary>
        /// Each access returns a new instance.
        /// </summary>
        public static MediaContentTypeComparer MediaTypeOnly
        {
            get { return new MediaContentTypeComparer(false); }
        }

        public static MediaContentTypeComparer MediaTypeAndTypeParameter
        {
            get { return new MediaContentTypeComparer(true); }
        }

        /// <summary>
        /// The parameterless constructor also compares the type parameter.
        /// </summary>
        public MediaContentTypeComparer()
            : this(true)
        {
        }

        public MediaContentTypeComparer(bool compareTypeParameter)
        {
            _compareTypeParameter = compareTypeParameter;
        }

        public bool Equals(ContentType x, ContentType y)
        {
            if (!string.Equals(x.MediaType, y.MediaType, StringComparison.InvariantCultureIgnoreCase))
            {
                return false;
            }

            if (!_compareTypeParameter)
            {
                return true;
            }

            // A missing parameter reads as null, so two types that both lack it are equal, while
            // one that lacks it differs from one that has it.
            return string.Equals(x.Parameters["type"], y.Parameters["type"], StringComparison.InvariantCultureIgnoreCase);
        }

        public int GetHashCode(ContentType obj)
        {
            // Lowercasing before hashing matches the case-insensitive Equals, so "Text/HTML" and
            // "text/html" get the same hash; a missing type parameter leaves the hash unchanged.
            int result = obj.MediaType.ToLowerInvariant().GetHashCode();
            if (_compareTypeParameter)
            {
                var typeParameter = obj.Parameters["type"];
                if (typeParameter != null)
                {
                    result ^= typeParameter.ToLowerInvariant().GetHashCode();
                }
            }
            return result;
        }
    }
}
