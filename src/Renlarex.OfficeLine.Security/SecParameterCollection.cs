/*
 * Keyed collection of parameters using each parameter's Key, the Id as text, compared ordinally
 * without case.
 */
using System;
using System.Collections.ObjectModel;

namespace Renlarex.OfficeLine.Security
{
    public class SecParameterCollection : KeyedCollection<string, SecParameter>
    {
        public SecParameterCollection()
            : base(StringComparer.OrdinalIgnoreCase)
        {
        }

        /// <summary>
        /// The key is taken at Add, so Id must be final before a parameter is added.
        /// </summary>
        protected override string GetKeyForItem(SecParameter item)
        {
            return item.Key;
        }
    }

}
