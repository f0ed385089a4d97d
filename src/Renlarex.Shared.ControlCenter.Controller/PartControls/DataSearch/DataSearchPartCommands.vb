' Holds two shared routed commands, one for accepting and one for aborting.
Imports System.Windows.Input

Namespace PartControls.DataSearch

    Friend Class DataSearchPartCommands

        Public Shared AcceptCommand As New RoutedCommand
        Public Shared AbortCommand As New RoutedCommand

    End Class

End Namespace
