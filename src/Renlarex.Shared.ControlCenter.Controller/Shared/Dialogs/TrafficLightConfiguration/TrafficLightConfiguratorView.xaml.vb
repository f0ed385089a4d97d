' Code-behind for the view: it applies the theme before the XAML is loaded, focuses the
' traffic-light type selector once the control is loaded, and selects all text when a text box
' gets focus.
Imports System.Windows
Imports System.Windows.Controls
Imports Renlarex.Shared.ControlCenter.Theme.SilverGreen

Namespace [Shared].Dialogs.TrafficLightConfiguration
''' <summary>
''' Interaction logic for TrafficLightConfiguratorView.xaml
''' </summary>
Partial Friend Class TrafficLightConfiguratorView

    Public Sub New()
        Global.Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
        InitializeComponent()
    End Sub

    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs)
        TrafficLightTypeBefore.Focus()
    End Sub

    Private Sub TextBox_GotFocus(sender As Object, e As RoutedEventArgs)
        Dim tb = CType(sender, TextBox)
        tb.SelectAll()
    End Sub

End Class
End Namespace
