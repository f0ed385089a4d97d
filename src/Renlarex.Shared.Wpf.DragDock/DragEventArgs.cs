using System;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Offset of a drag from the point where it started.
    /// </summary>
    public class DragEventArgs : EventArgs
    {
        public DragEventArgs(double x, double y)
        {
            X = x;
            Y = y;
        }

        public double X { get; private set; }

        public double Y { get; private set; }
    }
}
