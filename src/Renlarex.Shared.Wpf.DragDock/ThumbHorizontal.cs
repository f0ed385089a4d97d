/*
 * Thumb whose default style key is its own type, so a ThumbHorizontal-keyed style can style it.
 */
using System.Windows.Controls;
using System.Windows.Controls.Primitives;

namespace Renlarex.Shared.Wpf.DragDock
{
    public class ThumbHorizontal : Thumb
    {
        public ThumbHorizontal()
        {
            this.DefaultStyleKey = typeof(ThumbHorizontal);
        }
    }
}
