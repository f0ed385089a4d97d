/*
 * Thumb whose default style key is its own type, so a ThumbCorner-keyed style can style it.
 */
using System.Windows.Controls.Primitives;
using System.Windows.Controls;

namespace Renlarex.Shared.Wpf.DragDock
{
    public class ThumbCorner : Thumb
    {
        public ThumbCorner()
        {
            this.DefaultStyleKey = typeof(ThumbCorner);
        }
    }
}
