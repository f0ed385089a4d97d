/*
 * Key-value string entry with an IsSelectable flag, stored through the base class indexer and set
 * to true on construction.
 */
using Renlarex.Shared.RealTimeData.Common;

namespace Renlarex.Shared.ReportViewerControl
{
    public class SelectableKeyValuePairString : KeyValuePairString
    {
        public SelectableKeyValuePairString()
        {
            IsSelectable = true;
        }

        public bool IsSelectable
        {
            get { return GetValue<bool>("IsSelectable"); }
            set { this["IsSelectable"] = value; }
        }
    }
}
