Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace PartControls.Chart.View
    ''' <summary>
    ''' What the chart part view shows: one category per chart data row with one point per serie
    ''' field, the list rows, and the presentation, which is kept in the part's metadata.
    ''' </summary>
    Friend Class ChartViewModel : Inherits ViewModelBase

        Private ReadOnly _metadata As ChartPart

        Public Sub New(part As ChartPartControl)
            _metadata = part.MyMetadata
            If part.ListData IsNot Nothing Then ListData = part.ListData.DefaultView
            If part.ChartData Is Nothing Then Return

            Dim fields = _metadata.Fields.OrderBy(Function(f) f.Position).ToList()
            Dim horizontal = _metadata.IsValueOrientationHorizontal
            For Each row As DataRow In part.ChartData.Rows
                ' The category title joins the formatted category fields of the row.
                Dim title = String.Join(" ", fields.Where(Function(f) f.Type = ChartFieldType.Category).Select(Function(f) Utilities.Formatting.Format(ValueOrNothing(row(f.Name)), f.DataType, f.DecimalPlaces, True)))
                Dim points As New List(Of ChartDataPoint)
                For Each serie In fields.Where(Function(f) f.Type = ChartFieldType.Serie)
                    Dim value = ToDouble(row(serie.Name))
                    ' A serie with a traffic light is coloured by the TrafficLightValue field of its
                    ' ValueNumber, or by its own value when there is none.
                    Dim trafficLightField = fields.FirstOrDefault(Function(f) f.Type = ChartFieldType.TrafficLightValue AndAlso f.ValueNumber = serie.ValueNumber)
                    Dim trafficLightValue = If(trafficLightField Is Nothing, value, ToDouble(row(trafficLightField.Name)))
                    points.Add(New ChartDataPoint(value, trafficLightValue, If(serie.TrafficLight > 0, serie, Nothing), horizontal))
                    MaxValue = Math.Max(MaxValue, value)
                Next
                Categories.Add(New KeyValuePair(Of String, List(Of ChartDataPoint))(title, points))
            Next
        End Sub

        Public ReadOnly Property ListData As DataView

        Public ReadOnly Property Categories As New List(Of KeyValuePair(Of String, List(Of ChartDataPoint)))

        ''' <summary>
        ''' The largest serie value (at least 0); bars are drawn relative to it.
        ''' </summary>
        Public ReadOnly Property MaxValue As Double

        Public Property Presentation As ChartPartPresentation
            Get
                Return _metadata.Presentation
            End Get
            Set(value As ChartPartPresentation)
                _metadata.Presentation = value
                OnPropertyChanged("Presentation")
            End Set
        End Property

        Private Shared Function ValueOrNothing(value As Object) As Object
            Return If(TypeOf value Is DBNull, Nothing, value)
        End Function

        Private Shared Function ToDouble(value As Object) As Double
            Return If(value Is Nothing OrElse TypeOf value Is DBNull, 0, Convert.ToDouble(value, Globalization.CultureInfo.InvariantCulture))
        End Function
    End Class
End Namespace
