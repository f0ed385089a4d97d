// Stand-in for DevExpress.Xpf.Charts (DevExpress WPF 16.2 charts): a chart control with its data
// source, legend and diagram, the 2D XY diagram with its series template and series, and the
// side-by-side bar series. No series are generated from the data source and nothing is drawn.
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;

namespace DevExpress.Xpf.Charts
{
    public class Legend : FrameworkElement
    {
    }

    public class Diagram : FrameworkElement
    {
    }

    public class Series : FrameworkElement
    {
        public string ArgumentDataMember { get; set; }
        public string ValueDataMember { get; set; }
        public string CrosshairLabelPattern { get; set; }
    }

    public class SeriesCollection : ObservableCollection<Series>
    {
    }

    public class XYDiagram2D : Diagram
    {
        public XYDiagram2D()
        {
            Series = new SeriesCollection();
        }

        public SeriesCollection Series { get; private set; }
        public string SeriesDataMember { get; set; }
        public Series SeriesTemplate { get; set; }
    }

    public class BarSideBySideSeries2D : Series
    {
    }

    public class ChartControl : Control
    {
        public static readonly DependencyProperty DataSourceProperty =
            DependencyProperty.Register("DataSource", typeof(object), typeof(ChartControl), new FrameworkPropertyMetadata(null));

        public object DataSource
        {
            get { return GetValue(DataSourceProperty); }
            set { SetValue(DataSourceProperty, value); }
        }

        public Diagram Diagram { get; set; }
        public Legend Legend { get; set; }

        /// <summary>Raised after the series were rebuilt from the data source.</summary>
        public event RoutedEventHandler BoundDataChanged;
    }
}
