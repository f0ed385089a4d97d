using System.Windows.Controls;
using System.Windows.Media;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Marker the host shows while a panel is dragged, at the place where it will be inserted.
    /// It lives in the host's Children only during the drag.
    /// </summary>
    public class Inserter : Border
    {
        public Inserter()
        {
            Background = new SolidColorBrush(Color.FromArgb(0x60, 0x3C, 0x8C, 0x3C));
            BorderBrush = new SolidColorBrush(Color.FromRgb(0x3C, 0x8C, 0x3C));
            BorderThickness = new System.Windows.Thickness(1);
            IsHitTestVisible = false;
        }

        /// <summary>
        /// Target column and row of the insert.
        /// </summary>
        public int Column { get; set; }

        public int Row { get; set; }

        public InsertDirection Direction { get; set; }
    }
}
