' After a mouse press anywhere in the view, moves keyboard focus to the first element of the main
' edit group.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Threading

Namespace PartControls.DataEdit.View

    Partial Friend Class DataEditPartView

        Protected Overrides Async Sub OnPreviewMouseDown(e As MouseButtonEventArgs)
            ' Lets pending input-priority work, such as the press itself, run before focus is
            ' moved.
            Await Dispatcher.Yield(DispatcherPriority.Input)
            If _manager Is Nothing Then
                Return
            End If
            _manager.LayoutMainEditGroup.MoveFocus(New TraversalRequest(FocusNavigationDirection.First))
        End Sub


    End Class


End Namespace
