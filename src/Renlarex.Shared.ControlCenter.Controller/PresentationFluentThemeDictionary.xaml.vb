' Initialize creates a pivot item view and a KPI panel and discards both, then initializes the
' Telerik casual theme.
Imports System.Windows
Imports Telerik.Windows.Controls

Partial Public Class PresentationFluentThemeDictionary
    Inherits ResourceDictionary

    Public Sub Initialize()
        Dim pivot As New Controller.Commands.ControlCenter.MobilePivotItemView
        Dim part As New Controller.Commands.ControlCenter.PartControlPanelViewKpiPanel(Nothing, Nothing, Nothing)
        RadCasualTheme.Initialize()
    End Sub

End Class
