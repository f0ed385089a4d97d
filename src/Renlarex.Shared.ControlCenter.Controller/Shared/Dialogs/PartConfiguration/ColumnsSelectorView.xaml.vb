' Code-behind for the column selector view: it applies the theme and builds the XAML.
' Double-clicking either list box acts like pressing the matching add or remove button.
Imports System.Windows.Automation.Provider
Imports System.Windows.Automation.Peers
Imports Renlarex.Shared.Presentation.Infrastructure
Namespace [Shared].Dialogs.PartConfiguration
    Friend Class ColumnsSelectorView

        Public Sub New()

            ' This call is required by the designer.
            Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

        End Sub

        ''' <summary>
        ''' Invokes the add button through its automation peer, so it behaves like a real click.
        ''' Does nothing while the button is disabled.
        ''' </summary>
        Private Sub ListBoxAvailableColumns_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
            Dim provider As IInvokeProvider
            If Not Me.AddColumnsButton.IsEnabled Then Return
            Dim peer As New ButtonAutomationPeer(Me.AddColumnsButton)
            provider = peer.GetPattern(PatternInterface.Invoke)
            provider.Invoke()
        End Sub

        ''' <summary>
        ''' Same as the available list, but presses the remove button.
        ''' </summary>
        Private Sub ListBoxSelectedColumns_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
            If Not Me.RemoveColumnsButton.IsEnabled Then Return
            Dim provider As IInvokeProvider
            Dim peer As New ButtonAutomationPeer(Me.RemoveColumnsButton)
            provider = peer.GetPattern(PatternInterface.Invoke)
            provider.Invoke()
        End Sub

    End Class
End Namespace
