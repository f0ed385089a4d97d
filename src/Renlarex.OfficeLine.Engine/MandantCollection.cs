using System;

using Renlarex.Core.Collections;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Collection von Mandanten.
    /// </summary>
    public class MandantCollection : GenericOrderedDictionary<string, Mandant>
    {
        /// <summary>
        /// Initialisiert eine neue Instanz von MandantCollection.
        /// </summary>
        public MandantCollection()
            : base(StringComparer.OrdinalIgnoreCase)
        {
        }
    }
}
