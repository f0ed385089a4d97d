/*
 * Event data carrying one ApplicationStateInfoItem; the parameterless constructor leaves Item null
 * until a handler or caller assigns it.
 */
using System;

namespace Renlarex.OfficeLine.Shared
{
    public class ApplicationStateInfoEventArgs : EventArgs
    {
        private ApplicationStateInfoItem _item;

        public ApplicationStateInfoEventArgs()
        {
        }

        public ApplicationStateInfoEventArgs(ApplicationStateInfoItem item)
        {
            _item = item;
        }

        public ApplicationStateInfoItem Item
        {
            get { return _item; }
            set { _item = value; }
        }
    }
}
