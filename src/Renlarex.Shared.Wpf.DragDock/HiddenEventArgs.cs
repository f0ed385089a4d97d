/*
 * Event data carrying one IsHidden flag, which the parameterless constructor leaves false.
 */
using System;

namespace Renlarex.Shared.Wpf.DragDock
{
    public class HiddenEventArgs : EventArgs
    {
        #region constructors...
        public HiddenEventArgs()
        {
        }

        public HiddenEventArgs(bool isHidden)
        {
            IsHidden = isHidden;
        }
        #endregion

        public bool IsHidden
        {
            get;
            set;
        }
    }
}
