using System.Windows;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Initial height and minimum size of a panel, taken from its part.
    /// </summary>
    public class SizeSettingValues
    {
        public SizeSettingValues()
        {
            DefaultHeight = 200;
            MinSize = new Size(145, 100);
        }

        public double DefaultHeight { get; set; }

        public Size MinSize { get; set; }
    }
}
