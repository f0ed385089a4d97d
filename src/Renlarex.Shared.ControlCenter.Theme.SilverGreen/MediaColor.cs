using System.Windows.Media;

namespace Renlarex.Shared.ControlCenter.Theme.SilverGreen
{
    /// <summary>
    /// Colours of the theme for code and x:Static references.
    /// </summary>
    public static class MediaColor
    {
        public static Color ControlCenterBackground
        {
            get { return Color.FromRgb(0xE9, 0xEE, 0xEA); }
        }

        public static Color HomeContentBackground
        {
            get { return Color.FromRgb(0xFF, 0xFF, 0xFF); }
        }
    }
}
