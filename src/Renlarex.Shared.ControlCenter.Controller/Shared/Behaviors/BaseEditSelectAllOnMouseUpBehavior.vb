' Selects all text of a DevExpress editor shortly after keyboard focus enters it, by reacting to
' IsKeyboardFocusWithinChanged and ignoring focus loss.
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows
Imports DevExpress.Mvvm.UI.Interactivity
Imports DevExpress.Xpf.Editors

Namespace [Shared].Behaviors
    ''' <summary>
    ''' A behavior that selects all text in a text editor on mouse up instead of on focus.
    ''' </summary>
    Friend Class BaseEditSelectAllOnMouseUpBehavior
        Inherits Behavior(Of BaseEdit)

        Protected Overrides Sub OnAttached()
            MyBase.OnAttached()

            AddHandler AssociatedObject.IsKeyboardFocusWithinChanged, AddressOf OnTextEditGotFocus
        End Sub

        Protected Overrides Sub OnDetaching()
            RemoveHandler AssociatedObject.IsKeyboardFocusWithinChanged, AddressOf OnTextEditGotFocus

            MyBase.OnDetaching()
        End Sub

        Private Sub OnTextEditGotFocus(sender As Object, args As DependencyPropertyChangedEventArgs)
            If Not CBool(args.NewValue) Then Return

            ' The 100 ms sleep runs on a pool thread, and the continuation uses the scheduler
            ' captured here from the UI context, so SelectAll runs on the UI thread after the
            ' focus handling has finished.
            Task.Factory.StartNew(Sub() Thread.Sleep(100)).ContinueWith(Sub(t) AssociatedObject.SelectAll(), TaskScheduler.FromCurrentSynchronizationContext())
        End Sub

    End Class

End Namespace
