' A text cell whose traffic-light state is carried only as the brush passed to the base Color
' property.
Imports System.Windows

Namespace PartControls.List.View

    Public Class ListPartTrafficLightAsBackgroundItem
        Inherits ListPartTextItem

        Public Sub New(rawValue As Object, value As String, alignment As RealTimeData.Common.Enumerations.Alignment, color As Media.Brush)
            MyBase.New(rawValue, value, alignment, color)
        End Sub

    End Class
End Namespace
