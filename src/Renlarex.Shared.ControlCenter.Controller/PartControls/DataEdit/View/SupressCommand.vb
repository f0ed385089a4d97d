' One shared RoutedCommand instance; command bindings and invokers match it by this exact object.
Imports System.Windows.Input

Namespace PartControls.DataEdit.View
    Friend Class SupressCommand
        Public Shared Supress As RoutedCommand = New RoutedCommand
    End Class
End Namespace
