' A zero-size, focusable border in a docking layout that acts as a keyboard focus stop. When it
' gets focus, it either passes focus to the next element or asks EditFocusHelper for a follow-up
' focus action. That request uses its nearest enclosing DocumentGroup and DocumentPanel and
' whether Shift is held.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports DevExpress.Mvvm.UI
Imports DevExpress.Xpf.Docking

Namespace [Shared].Controls

    Friend Class DockPanelFocusElement
        Inherits Border
        Public Shared ReadOnly OnlyOnShiftProperty As DependencyProperty = DependencyProperty.Register("OnlyOnShift", GetType(Boolean), GetType(DockPanelFocusElement), New FrameworkPropertyMetadata(Nothing))


        Public Sub New()
            ' Zero width and height keep it invisible while it still sits in the tab order.
            Focusable = True
            Width = 0
            Height = 0
        End Sub

        Public Property OnlyOnShift As Boolean
            Get
                Return CBool(GetValue(OnlyOnShiftProperty))
            End Get
            Set(ByVal value As Boolean)
                SetValue(OnlyOnShiftProperty, value)
            End Set
        End Property

        Protected Overrides Sub OnGotKeyboardFocus(ByVal e As KeyboardFocusChangedEventArgs)
            MyBase.OnGotKeyboardFocus(e)
            ' Modifiers must equal Shift exactly, so with OnlyOnShift set, Ctrl+Shift+Tab is also
            ' skipped past.
            If OnlyOnShift And Not Keyboard.Modifiers = ModifierKeys.Shift Then
                MoveFocus(New TraversalRequest(FocusNavigationDirection.Next))
            Else

                ' Either ancestor lookup can yield Nothing when the element is not inside that
                ' container.
                Dim parentGroup As DocumentGroup = LayoutTreeHelper.GetVisualParents(Me).OfType(Of DocumentGroup)().FirstOrDefault()
                Dim parentPanel As DocumentPanel = LayoutTreeHelper.GetVisualParents(Me).OfType(Of DocumentPanel)().FirstOrDefault()

                Dim nextFocus As Action = Nothing
                EditFocusHelper.SetNextFocus(Me, parentGroup, parentPanel, nextFocus, Keyboard.Modifiers.HasFlag(ModifierKeys.Shift))

                If (nextFocus IsNot Nothing) Then
                    ' Queued on the dispatcher so the focus change runs after the current one
                    ' completes.
                    Me.Dispatcher.BeginInvoke(nextFocus)
                End If
            End If

        End Sub
    End Class
End Namespace
