' Applies the shared theme before loading the markup, and selects all text in any text box whose
' GotFocus event is wired to TextBox_GotFocus.
Imports System.Windows
Imports System.Windows.Controls

Namespace [Shared].Dialogs.PartConfiguration
    Friend Class ChartGeneralView

        Public Sub New()
            Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()
        End Sub

        Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)
            Dim textbox As TextBox = DirectCast(sender, TextBox)
            textbox.SelectAll()
        End Sub
    End Class
End Namespace
