' One shared RoutedCommand instance; command bindings and invokers match it by this exact object.
Imports System.Windows.Input

Namespace PartControls.DataEdit.View
    Friend Class DataEditFindCommand
        Public Shared DataEditFind As RoutedCommand = New RoutedCommand()
    End Class
End Namespace
