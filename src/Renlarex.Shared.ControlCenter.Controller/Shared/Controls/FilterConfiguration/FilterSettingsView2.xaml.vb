' Applies the SilverGreen theme to a filter settings view and manages keyboard focus for a message
' grid. Whenever that grid becomes visible, focus goes to its input field, or to its OK button
' when the input field is hidden.
Imports DevExpress.Xpf.Editors
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading
Imports Renlarex.Shared.ControlCenter.Theme

Namespace [Shared].Controls.FilterConfiguration


Public Class FilterSettingsView2
    Inherits UserControl

    Public Sub New()
        SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Private Sub MessageView_OnIsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
        ' Events from anything other than a Grid are ignored, and hiding the grid does nothing.
        Dim grid = TryCast(sender, Grid)
        If grid Is Nothing Then
            Return
        End If
        If grid.Visibility = Visibility.Visible Then
            ' Focus is queued at Render priority instead of being set at once, so it runs after
            ' the visibility change is processed and IsVisible of the child controls is current.
            Dispatcher.BeginInvoke(
            Sub()
                If ControlMessageInputValue.IsVisible Then
                    Keyboard.Focus(ControlMessageInputValue)
                Else
                    Keyboard.Focus(ButtonMessageOk)
                End If

            End Sub, DispatcherPriority.Render)
        End If
    End Sub

End Class
End Namespace
