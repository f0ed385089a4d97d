/*
 * Indexes report data items by their DataSourceKey, compared ordinally and ignoring case, so
 * "Orders" and "ORDERS" are the same key.
 */
using System;
using System.Collections.ObjectModel;

namespace Renlarex.Shared.RealTimeData.Common
{
    public class ReportDataCollection : KeyedCollection<String,ReportDataItem>
    {

        public ReportDataCollection() : base(StringComparer.OrdinalIgnoreCase) { }

        protected override string GetKeyForItem(ReportDataItem item)
        {
            return item.DataSourceKey;
        }

    }
}
