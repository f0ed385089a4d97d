/*
 * Thumb whose default style key is its own type, so a ThumbVertical-keyed style can style it.
 */
using System.Windows.Controls;
using System.Windows.Controls.Primitives;

namespace Renlarex.Shared.Wpf.DragDock
{
    public class ThumbVertical : Thumb
    {
        public ThumbVertical()
        {
            this.DefaultStyleKey = typeof(ThumbVertical);
        }
    }
}
