' Marks the Enter key as handled in the tunneling PreviewKeyDown phase, so the attached control
' and its children never receive it.
Imports System.Windows.Controls
Imports System.Windows.Input
Imports DevExpress.Mvvm.UI.Interactivity

Namespace [Shared].Behaviors
Friend Class ControlSuppressEnterBehavior
    Inherits Behavior(Of Control)

    Private Sub BaseEdit_PreviewKeyDown(sender As Object, e As KeyEventArgs)
        If e.Key = Key.Enter OrElse e.Key = Key.Enter Then
            e.Handled = True
        End If
    End Sub

    Protected Overrides Sub OnAttached()
        MyBase.OnAttached()
        AddHandler AssociatedObject.PreviewKeyDown, AddressOf BaseEdit_PreviewKeyDown
    End Sub

    ''' <summary>
    ''' The handler is removed before the base detach, while AssociatedObject is still set.
    ''' </summary>
    Protected Overrides Sub OnDetaching()
        RemoveHandler AssociatedObject.PreviewKeyDown, AddressOf BaseEdit_PreviewKeyDown
        MyBase.OnDetaching()
    End Sub
End Class
End Namespace
