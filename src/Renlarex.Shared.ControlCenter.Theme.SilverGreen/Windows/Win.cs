using System.Windows;

namespace Renlarex.Shared.ControlCenter.Theme.SilverGreen.Windows
{
    /// <summary>
    /// Attached properties for window chrome elements. IsCommand marks a button of a window's
    /// title bar so the theme styles it as a window command.
    /// </summary>
    public static class Win
    {
        public static readonly DependencyProperty IsCommandProperty =
            DependencyProperty.RegisterAttached("IsCommand", typeof(bool), typeof(Win), new FrameworkPropertyMetadata(false));

        public static bool GetIsCommand(DependencyObject obj)
        {
            return (bool)obj.GetValue(IsCommandProperty);
        }

        public static void SetIsCommand(DependencyObject obj, bool value)
        {
            obj.SetValue(IsCommandProperty, value);
        }
    }
}
