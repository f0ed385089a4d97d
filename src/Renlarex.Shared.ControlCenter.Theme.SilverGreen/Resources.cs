using System;
using System.Windows;

namespace Renlarex.Shared.ControlCenter.Theme.SilverGreen
{
    /// <summary>
    /// The Control Center's SilverGreen resource dictionary. It is loaded once and merged into the
    /// resources of every view that applies the theme.
    /// </summary>
    public static class Resources
    {
        private static ResourceDictionary _current;

        /// <summary>
        /// The theme dictionary (brushes and styles), loaded on first use.
        /// </summary>
        public static ResourceDictionary Current
        {
            get
            {
                if (_current == null)
                {
                    _current = new ResourceDictionary
                    {
                        Source = new Uri("/Renlarex.Shared.ControlCenter.Theme.SilverGreen;component/Themes/SilverGreen.xaml", UriKind.Relative)
                    };
                }

                return _current;
            }
        }

        /// <summary>
        /// Merges the theme dictionary into the element's resources; a second call on the same
        /// element adds nothing.
        /// </summary>
        public static void ApplyControlCenterSilverGreenTheme(FrameworkElement element)
        {
            if (element == null)
                return;

            if (!element.Resources.MergedDictionaries.Contains(Current))
                element.Resources.MergedDictionaries.Add(Current);
        }
    }
}
