/*
 * Data source settings keyed by Name, compared ordinally and ignoring case, so adding "Local"
 * after "local" throws.
 */
using System;
using System.Collections.ObjectModel;

namespace Renlarex.OfficeLine.Data.Configuration
{
    public class DataSourceSettingsCollection : KeyedCollection<String, DataSourceSettings>
    {
        public DataSourceSettingsCollection()
            : base(StringComparer.OrdinalIgnoreCase)
        {
        }

        protected override String GetKeyForItem(DataSourceSettings item)
        {
            return item.Name;
        }
    }
}
