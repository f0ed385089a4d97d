/*
 * Event data naming an EventTyp, a page number and a DragDockPanel, plus writable Cancel and
 * Result values; both constructors leave Cancel false and Result null.
 */
using System;

namespace Renlarex.Shared.Wpf.DragDock
{
    public class HostEventArgs : EventArgs
    {
        #region constructors...

        /// <summary>
        /// Leaves every property at its default, so PageID is 0 and Typ is the enum's zero value.
        /// </summary>
        public HostEventArgs()
        { }
        public HostEventArgs(EventTyp typ, int pageID, DragDockPanel panel)
        {
            Typ = typ;
            PageID = pageID;
            Panel = panel;
        }
        #endregion

        #region properties...

        public int PageID
        {
            get;
            set;
        }
        public EventTyp Typ
        {
            get;
            set;
        }
        public DragDockPanel Panel
        {
            get;
            set;
        }
        public Boolean Cancel
        {
            get;
            set;
        }

        public object Result
        {
            get;
            set;
        }
        #endregion
    }
}
