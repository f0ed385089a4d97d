' Routed commands for the part configurator: add, remove, move up and move down, for columns and
' for buttons.
Imports System.Windows.Input

Namespace [Shared].Dialogs.PartConfiguration

  Friend Class PartConfiguratorCommands

    ''' <summary>
    ''' Each command acts only where a CommandBinding for that instance is found along the routed
    ''' path.
    ''' </summary>
    Public Shared AddColumnsCommand As New RoutedCommand()
    Public Shared RemoveColumnsCommand As New RoutedCommand()
    Public Shared ColumnPositionUpCommand As New RoutedCommand()
    Public Shared ColumnPositionDownCommand As New RoutedCommand()

    Public Shared AddButtonsCommand As New RoutedCommand()
    Public Shared RemoveButtonsCommand As New RoutedCommand()
    Public Shared ButtonsPositionUpCommand As New RoutedCommand()
    Public Shared ButtonsPositionDownCommand As New RoutedCommand()

  End Class

End Namespace
