Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Media
Imports System.Windows.Shapes
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.FilterConfiguration
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace PartControls.Chart.View

    ''' <summary>
    ''' The chart part: its filter bar, a bar chart of the chart data (one line per category, one
    ''' bar per serie) and the list of the source rows, shown as the presentation says.
    ''' </summary>
    Friend Partial Class ChartPartView
        Inherits UserControl

        Private ReadOnly _presenter As ChartPartControl

        Public Sub New(ByVal part As ChartPartControl, ByVal filterConfigurationViewModel As FilterConfigurationViewModel)
            Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()
            _presenter = part
            Filter.ViewModel = filterConfigurationViewModel
            ViewModel = New ChartViewModel(part)
            CreateChart()
            CreateColumns()
            ApplyPresentation()
        End Sub

        Public Property ViewModel() As ChartViewModel
            Get
                Return DirectCast(Me.DataContext, ChartViewModel)
            End Get
            Set(ByVal value As ChartViewModel)
                Me.DataContext = value
            End Set
        End Property

        ''' <summary>
        ''' Chart and list, the chart alone or the list alone; the value is kept in the metadata.
        ''' </summary>
        Public Property Presentation As ChartPartPresentation
            Get
                Return ViewModel.Presentation
            End Get
            Set(value As ChartPartPresentation)
                ViewModel.Presentation = value
                ApplyPresentation()
            End Set
        End Property

        ''' <summary>
        ''' Writes the list's column widths back into the fields, so they are saved with the part.
        ''' </summary>
        Public Sub ApplyColumnsWidth()
            For Each column In _dataGrid.Columns
                Dim field = _presenter.MyMetadata.Fields.TryGetItem(column.SortMemberPath)
                If field IsNot Nothing Then field.Width = CInt(column.ActualWidth)
            Next
        End Sub

        Private Sub ApplyPresentation()
            Dim showChart = Presentation <> ChartPartPresentation.List
            Dim showList = Presentation <> ChartPartPresentation.Chart
            ChartArea.Visibility = If(showChart, Visibility.Visible, Visibility.Collapsed)
            _dataGrid.Visibility = If(showList, Visibility.Visible, Visibility.Collapsed)
            ChartRow.Height = If(showChart, New GridLength(1, GridUnitType.Star), New GridLength(0))
            ListRow.Height = If(showList, New GridLength(1, GridUnitType.Star), New GridLength(0))
        End Sub

        ''' <summary>
        ''' Bars are sized by star columns relative to the largest value; negative values draw no
        ''' bar. A point without a traffic-light colour is drawn in the accent colour.
        ''' </summary>
        Private Sub CreateChart()
            _chart.ColumnDefinitions.Add(New ColumnDefinition With {.Width = GridLength.Auto})
            _chart.ColumnDefinitions.Add(New ColumnDefinition())
            For Each category In ViewModel.Categories
                _chart.RowDefinitions.Add(New RowDefinition With {.Height = GridLength.Auto})
                Dim title = New TextBlock With {.Text = category.Key, .Margin = New Thickness(0, 2, 6, 2), .VerticalAlignment = VerticalAlignment.Center}
                Grid.SetRow(title, _chart.RowDefinitions.Count - 1)
                _chart.Children.Add(title)

                Dim bars = New StackPanel With {.Margin = New Thickness(0, 2, 0, 2)}
                For Each point In category.Value
                    Dim value = If(ViewModel.MaxValue > 0, Math.Max(point.YValue, 0), 0)
                    Dim bar = New Grid With {.Height = 12, .ToolTip = point.YValue}
                    bar.ColumnDefinitions.Add(New ColumnDefinition With {.Width = New GridLength(value, GridUnitType.Star)})
                    bar.ColumnDefinitions.Add(New ColumnDefinition With {.Width = New GridLength(ViewModel.MaxValue - value, GridUnitType.Star)})
                    bar.Children.Add(New Rectangle With {.Fill = If(point.Color, SystemColors.HighlightBrush)})
                    bars.Children.Add(bar)
                Next
                Grid.SetRow(bars, _chart.RowDefinitions.Count - 1)
                Grid.SetColumn(bars, 1)
                _chart.Children.Add(bars)
            Next
        End Sub

        ''' <summary>
        ''' One column per visible field in Position order, with the field's title, width,
        ''' alignment, frozen state, filter and list sort in its header.
        ''' </summary>
        Private Sub CreateColumns()
            Dim metadata = _presenter.MyMetadata
            Dim fields = metadata.Fields.Where(Function(f) f.Visibility = Enumerations.Visibility.Visible).OrderBy(Function(f) f.Position).ToList()
            _dataGrid.FrozenColumnCount = Math.Min(metadata.FrozenColumnCount, fields.Count)
            For Each field In fields
                Dim isSorted = String.Equals(metadata.ListSortFieldName, field.Name)
                Dim column = New DataGridTextColumn With {
                    .Binding = New Data.Binding("[" & field.Name & "]"),
                    .SortMemberPath = field.Name,
                    .HeaderTemplate = DirectCast(FindResource("ColumnHeaderTemplate"), DataTemplate),
                    .Header = New ColumnHeaderViewModel With {
                        .Title = field.Title,
                        .Alignment = field.Alignment,
                        .IsFrozen = _dataGrid.Columns.Count < metadata.FrozenColumnCount,
                        .IsFilterActive = field.IsFilterActive OrElse field.AdHocFilter IsNot Nothing,
                        .FilterToolTipValue = If(field.AdHocFilter IsNot Nothing, field.AdHocFilter.FilterValue1, Nothing),
                        .IsOrderedAsc = isSorted AndAlso Not metadata.ListSortDesc,
                        .IsOrderedDesc = isSorted AndAlso metadata.ListSortDesc}}
                If field.Width > 0 Then column.Width = field.Width
                _dataGrid.Columns.Add(column)
            Next
        End Sub

        Private Sub UserControl_Loaded(ByVal sender As Object, ByVal e As RoutedEventArgs)
            If Filter.ViewModel IsNot Nothing Then Filter.ViewModel.ServiceGuid = _presenter.ServiceGuid
        End Sub

    End Class

End Namespace
