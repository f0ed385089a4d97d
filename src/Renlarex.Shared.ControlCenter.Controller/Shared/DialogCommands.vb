' Exposes three shared RoutedCommand instances for command bindings to match; the private
' constructor blocks creating instances.
Imports System.Windows.Input

Namespace [Shared]
Friend Class DialogCommands
    Public Shared OkCommand As New RoutedCommand()
    Public Shared CancelCommand As New RoutedCommand()
    Public Shared ResetCommand As New RoutedCommand()

    Private Sub New()
    End Sub

End Class

End Namespace
