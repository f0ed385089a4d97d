using System;
using System.Windows;
using System.Windows.Media;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Helpers of the drag handling.
    /// </summary>
    internal static class Tools
    {
        /// <summary>
        /// The panel that holds the element: the element itself, its templated parent or the
        /// nearest DragDockPanel above it in the visual tree; null if there is none.
        /// </summary>
        internal static DragDockPanel GetPanelFromControl(FrameworkElement element)
        {
            DependencyObject current = element;
            while (current != null)
            {
                var panel = current as DragDockPanel;
                if (panel != null)
                    return panel;

                var frameworkElement = current as FrameworkElement;
                if (frameworkElement != null && frameworkElement.TemplatedParent is DragDockPanel)
                    return (DragDockPanel)frameworkElement.TemplatedParent;

                current = current is Visual ? VisualTreeHelper.GetParent(current) : LogicalTreeHelper.GetParent(current);
            }

            return null;
        }

        /// <summary>
        /// True once the pointer moved at least the system's minimum drag distance in either
        /// direction.
        /// </summary>
        internal static bool IsMovementBigEnough(Point initialPosition, Point currentPosition)
        {
            return Math.Abs(currentPosition.X - initialPosition.X) >= SystemParameters.MinimumHorizontalDragDistance ||
                   Math.Abs(currentPosition.Y - initialPosition.Y) >= SystemParameters.MinimumVerticalDragDistance;
        }
    }
}
