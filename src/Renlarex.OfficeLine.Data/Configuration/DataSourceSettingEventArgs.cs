/*
 * Carries one DataSourceSettings item to the handlers of a loading event. A handler sets Cancel to
 * true to keep that item out of the collection being filled.
 */
using System;

namespace Renlarex.OfficeLine.Data.Configuration
{
    public class DataSourceSettingEventArgs : System.EventArgs
    {
        private DataSourceSettings _item;
        private bool _cancel;

        public DataSourceSettingEventArgs(DataSourceSettings item)
        {
            _item = item;
        }

        public DataSourceSettings Item
        {
            get { return _item; }
        }

        public bool Cancel
        {
            get { return _cancel; }
            set { _cancel = value; }
        }
    }
}
