' A text cell that carries a TrafficLightColors value instead of a brush. It uses the
' three-argument base constructor, so the inherited Color stays Transparent and the view must read
' TrafficLightColor.
Imports Renlarex.Shared.ControlCenter.Controller.Shared

Namespace PartControls.List.View
    Friend Class ListPartTrafficLightItem
        Inherits ListPartTextItem

        Private ReadOnly _trafficLightColor As TrafficLightColors

        Public Sub New(rawValue As Object, value As String, alignment As RealTimeData.Common.Enumerations.Alignment, color As TrafficLightColors)
            MyBase.New(rawValue, value, alignment)
            Me._trafficLightColor = color
        End Sub

        Public ReadOnly Property TrafficLightColor As TrafficLightColors
            Get
                Return Me._trafficLightColor
            End Get
        End Property

    End Class

End Namespace
