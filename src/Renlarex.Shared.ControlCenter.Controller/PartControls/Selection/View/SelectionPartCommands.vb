' Defines the WPF routed commands that SelectionPartControl binds on its view to accept, print,
' preview, reset, abort, and save or delete user settings.
Imports System.Windows.Input
Namespace PartControls.Selection.View
    Class SelectionPartCommands

        Public Shared AcceptCommand As New RoutedCommand
        Public Shared PrintCommand As New RoutedCommand
        Public Shared PreviewCommand As New RoutedCommand
        Public Shared ResetCommand As New RoutedCommand
        Public Shared AbortCommand As New RoutedCommand

        Public Shared SaveUserSettingCommand As New RoutedCommand
        Public Shared DeleteUserSettingCommand As New RoutedCommand

    End Class
End Namespace
