/*
 * Stores Waehrung objects keyed by Wkz; adding another item with an equal Wkz throws.
 */
using System.Collections.ObjectModel;

namespace Renlarex.OfficeLine.Engine
{
    public class WaehrungCollection : KeyedCollection<string, Waehrung>
    {
        protected override string GetKeyForItem(Waehrung item)
        {
            return item.Wkz;
        }
    }
}
