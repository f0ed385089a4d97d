' Holds one shared RoutedCommand for toggling details that elements can bind to.
Imports System.Windows.Input

Namespace PartControls.DataEdit.View
	Friend Class ToggleDetailsCommand

		Public Shared ToggleCommand As New RoutedCommand

	End Class
End Namespace
