Imports System.Windows.Controls
Imports Renlarex.Shared.ControlCenter.Theme

Namespace [Shared].Controls.FilterConfiguration


Public Class FilterSettingsView
    Inherits UserControl

    Public Sub New()
        ' The theme is applied before InitializeComponent so that the controls created from the
        ' XAML can resolve its resources.
        SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
End Class
End Namespace
