' Shared routed commands that the add-part presenter binds on its view for add, add-and-close and
' close.
Imports System.Windows.Input

Namespace ControlCenter.Dialogs.AddPartDialog
    Friend Class AddPartDialogCommands
        Public Shared AddCommand As New RoutedCommand()
        Public Shared AddAndCloseCommand As New RoutedCommand()
        Public Shared CloseCommand As New RoutedCommand()
    End Class
End Namespace
