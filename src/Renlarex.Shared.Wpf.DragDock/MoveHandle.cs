using System.Globalization;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// The grip at the left of an item that the user takes to move it. It catches no mouse event,
    /// so pressing it reaches the list that starts the drag; it only draws its Background over its
    /// whole size (so it can be hit) and the Units text centred in it.
    /// </summary>
    public class MoveHandle : Control
    {
        public static readonly DependencyProperty UnitsProperty = DependencyProperty.Register("Units", typeof(string), typeof(MoveHandle),
            new FrameworkPropertyMetadata(null, FrameworkPropertyMetadataOptions.AffectsRender));

        static MoveHandle()
        {
            BackgroundProperty.OverrideMetadata(typeof(MoveHandle), new FrameworkPropertyMetadata(null, FrameworkPropertyMetadataOptions.AffectsRender));
        }

        public string Units
        {
            get
            {
                return (string)GetValue(UnitsProperty);
            }

            set
            {
                SetValue(UnitsProperty, value);
            }
        }

        protected override void OnRender(DrawingContext drawingContext)
        {
            base.OnRender(drawingContext);
            drawingContext.DrawRectangle(Background, null, new Rect(RenderSize));
            if (string.IsNullOrEmpty(Units))
                return;
            var text = new FormattedText(Units, CultureInfo.CurrentUICulture, FlowDirection, new Typeface(FontFamily, FontStyle, FontWeight, FontStretch),
                FontSize, Foreground ?? Brushes.Black, VisualTreeHelper.GetDpi(this).PixelsPerDip);
            drawingContext.DrawText(text, new Point((RenderSize.Width - text.Width) / 2, (RenderSize.Height - text.Height) / 2));
        }
    }
}
