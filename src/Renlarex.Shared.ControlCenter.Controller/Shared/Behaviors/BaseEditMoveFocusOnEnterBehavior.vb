' Moves keyboard focus to the next element when Enter is pressed without modifier keys in a
' DevExpress editor. This happens only if the editor's DataContext is a DataFieldViewModel whose
' parent view model leads to an application setting MoveAfterEnter that is true. The setting is
' read on every key press, so changes take effect without reattaching the behavior.
Imports System.Windows
Imports System.Windows.Input
Imports DevExpress.Mvvm.UI.Interactivity
Imports DevExpress.Xpf.Editors

Namespace [Shared].Behaviors
    Friend Class BaseEditMoveFocusOnEnterBehavior
        Inherits Behavior(Of BaseEdit)

        Protected Overrides Sub OnAttached()
            If AssociatedObject Is Nothing Then Return

            MyBase.OnAttached()

            AddHandler AssociatedObject.KeyDown, AddressOf AssociatedObject_KeyDown
        End Sub

        Protected Overrides Sub OnDetaching()
            If AssociatedObject Is Nothing Then Return

            RemoveHandler AssociatedObject.KeyDown, AddressOf AssociatedObject_KeyDown
            MyBase.OnDetaching()
        End Sub

        ''' <summary>
        ''' Nothing happens when the sender is not a BaseEdit, the DataContext is not a
        ''' DataFieldViewModel, or it has no parent view model. e.Handled is never set, so the key
        ''' continues to other handlers even after focus moves.
        ''' </summary>
        Public Sub AssociatedObject_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            Dim edit As BaseEdit = TryCast(sender, BaseEdit)
            Dim moveAfterEnter As Boolean = False

            If edit Is Nothing = False Then
                Dim dataField As DataFieldViewModel = TryCast(edit.DataContext, DataFieldViewModel)

                If dataField Is Nothing = False AndAlso dataField.ParentViewModel Is Nothing = False Then
                    moveAfterEnter = dataField.ParentViewModel.Presenter.Host.AppInfo.MoveAfterEnter
                End If

                If moveAfterEnter Then
                    If (e.Key = Key.Enter OrElse e.Key = Key.Return) Then
                        If Keyboard.Modifiers = ModifierKeys.None Then
                            edit.MoveFocus(New TraversalRequest(FocusNavigationDirection.Next))
                        End If
                    End If
                End If
            End If
        End Sub

    End Class
End Namespace
