// Stand-in for Telerik UI for WPF: the casual theme's initializer, the chart data point that the
// program's own chart points derive from, the FindChildByType extension, and the XAML namespace
// URI. The theme registers nothing here; FindChildByType really searches the visual tree.
using System.ComponentModel;
using System.Windows;
using System.Windows.Markup;
using System.Windows.Media;

[assembly: XmlnsDefinition("http://schemas.telerik.com/2008/xaml/presentation", "Telerik.Windows.Controls")]

namespace Telerik.Windows.Controls
{
    /// <summary>The casual theme; Initialize loads its resources (there are none here).</summary>
    public static class RadCasualTheme
    {
        public static void Initialize()
        {
        }
    }

    public static class ChildrenOfTypeExtensions
    {
        /// <summary>The first visual descendant of type T (depth first), or null.</summary>
        public static T FindChildByType<T>(this DependencyObject element) where T : DependencyObject
        {
            int count = VisualTreeHelper.GetChildrenCount(element);
            for (int i = 0; i < count; i++)
            {
                DependencyObject child = VisualTreeHelper.GetChild(element, i);
                T found = child as T ?? child.FindChildByType<T>();
                if (found != null)
                    return found;
            }
            return null;
        }
    }
}

namespace Telerik.Windows.Controls.Charting
{
    /// <summary>One point of a chart series.</summary>
    public class DataPoint : INotifyPropertyChanged
    {
        private double _yValue;

        public event PropertyChangedEventHandler PropertyChanged;

        public double YValue
        {
            get { return _yValue; }
            set
            {
                _yValue = value;
                OnPropertyChanged("YValue");
            }
        }

        protected virtual void OnPropertyChanged(string propertyName)
        {
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
