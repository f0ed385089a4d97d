' Represents one chart value and picks its traffic-light brush when it is built. The constructors
' store the value as YValue and, when a field definition is given, ask DetectTrafficLightColor for
' a brush. That brush depends on the field's traffic-light settings and on whether the chart is
' horizontal. The result is published through Color, whose setter raises a change notification so
' bound chart visuals pick it up.
Imports System.ComponentModel
Imports System.Windows.Media
Imports Telerik.Windows.Controls.Charting
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.RealTimeData.Common

Class ChartDataPoint
    Inherits DataPoint

#Region " Properties "

    Private _color As Brush

    ''' <summary>
    ''' Setting Color raises PropertyChanged for "Color", so a brush assigned after construction
    ''' still reaches bound chart elements.
    ''' </summary>
    Public Property Color() As Brush
        Get
            Return _color
        End Get
        Set(ByVal value As Brush)
            _color = value
            OnPropertyChanged("Color")
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Uses the plotted value also as the traffic-light value, so New(42, field, False) evaluates
    ''' the light against 42.
    ''' </summary>
    Public Sub New(value As Double, field As ChartPartField, horizontal As Boolean)
        Me.New(value, value, field, horizontal)
    End Sub
    Public Sub New(value As Double, trafficLightValue As Double, field As ChartPartField, horizontal As Boolean)
        ' Without a field no colour is detected and Color stays Nothing, while YValue is still
        ' set.
        If field IsNot Nothing Then
            Color = DetectTrafficLightColor(field, trafficLightValue, horizontal)
        End If
        YValue = value
    End Sub

    ''' <summary>
    ''' Maps the evaluated light to one of six brushes in the shared brush dictionary: red, yellow
    ''' and green, each with a horizontal and a vertical key.
    ''' </summary>
    Private Function DetectTrafficLightColor(field As ChartPartField, trafficLightValue As Double, horizontal As Boolean) As Brush
        ' Red is only the starting value, since both branches below overwrite it.
        Dim _Type As TrafficLightColors = TrafficLightColors.Red
        ' A ValueRange valuation is judged from the value alone. Every other valuation passes the
        ' field's limits, inclusivity flags and availability to the type-aware overload.
        If field.TrafficLightValuation = Enumerations.TrafficLightValuation.ValueRange Then
            _Type = TrafficLightHelper.DetectTrafficLight(trafficLightValue)
        Else
            Dim param As New TrafficLightParameter()
            With param
                .Type = field.TrafficLight
                .Valuation = field.TrafficLightValuation
                .LimitGreen = field.TrafficLightLimitGreen
                .IsLimitGreenInclusive = field.IsTrafficLightLimitGreenInclusive
                .LimitYellow = field.TrafficLightLimitYellow
                .IsLimitYellowInclusive = field.IsTrafficLightLimitYellowInclusive
                .IsAvailable = field.IsTrafficLightAvailable
            End With
            _Type = TrafficLightHelper.DetectTrafficLight(field.DataType, param, trafficLightValue, True)
        End If

        ' A new dictionary is created on every call, which means once for every data point that
        ' has a field.
        Dim resource = New SharedResourceDictionary()
        resource.Source = New Uri("/Renlarex.Shared.ControlCenter.Controller;component/PartControls/Chart/View/TrafficLightBrushes.xaml", UriKind.Relative)

        Select Case _Type
            Case TrafficLightColors.Red
                If horizontal Then
                    Return CType(resource("ChartTrafficLightHorizontalRedBrush"), Brush)
                Else
                    Return CType(resource("ChartTrafficLightRedBrush"), Brush)
                End If

            Case TrafficLightColors.Yellow
                If horizontal Then
                    Return CType(resource("ChartTrafficLightHorizontalYellowBrush"), Brush)
                Else
                    Return CType(resource("ChartTrafficLightYellowBrush"), Brush)
                End If

            Case TrafficLightColors.Green
                If horizontal Then
                    Return CType(resource("ChartTrafficLightHorizontalGreenBrush"), Brush)
                Else
                    Return CType(resource("ChartTrafficLightGreenBrush"), Brush)
                End If

            ' Any other light value is logged and yields a transparent brush, so the point is
            ' drawn without colour instead of failing.
            Case Else
                TraceLog.Logger.Error("Es wurde ein ungültiger Enumerationswert ermittelt.")
                Return Brushes.Transparent
        End Select
    End Function
End Class
