' Double-clicking either list box invokes the matching add or remove button through its UI
' Automation invoke pattern, so the button's own click handling runs as if it had been pressed.
Imports System.Windows.Automation.Peers
Imports System.Windows.Automation.Provider

Namespace [Shared].Dialogs.PartConfiguration
    Friend Class ButtonsSelectorView

        Public Sub New()
            Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(Me)
            InitializeComponent()
        End Sub

        Private Sub ListBoxAvailableFunctions_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
            Dim peer As New ButtonAutomationPeer(AddFunctionsButton)
            Dim invokePro As IInvokeProvider = CType(peer.GetPattern(PatternInterface.Invoke), IInvokeProvider)
            ' Invokes only while the button is enabled, so a double-click has no effect whenever
            ' the button itself is disabled.
            If AddFunctionsButton.IsEnabled Then invokePro.Invoke()
        End Sub

        Private Sub ListBoxSelectedFunctions_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
            Dim peer As New ButtonAutomationPeer(RemoveFunctionsButton)
            Dim invokePro As IInvokeProvider = CType(peer.GetPattern(PatternInterface.Invoke), IInvokeProvider)
            If RemoveFunctionsButton.IsEnabled Then invokePro.Invoke()
        End Sub
    End Class
End Namespace
