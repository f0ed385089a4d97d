' Wraps a rich edit control's keyboard handler service so that some keys are intercepted before
' the editor sees them. Ctrl+Enter becomes a plain Enter, Tab and Shift+Tab move WPF focus, and
' Enter either moves focus on or is swallowed, depending on the flag given at construction. The
' checks in OnKeyDown run in order and the first match exits. Anything unmatched, plus every key
' press and key up, goes to the inner service.
Imports System.Windows
Imports System.Windows.Input
Imports DevExpress.Services
Imports DevExpress.Xpf.RichEdit

Namespace [Shared].Controls

    Public Class CustomRichEditKeyboardHandlerServiceWrapper
        Implements IKeyboardHandlerService

        Private ReadOnly _ownerRichEdit As RichEditControl
        Private ReadOnly _moveAfterEnter As Boolean
        ''' <summary>
        ''' The control's own service as obtained at construction; every key not intercepted is
        ''' forwarded here.
        ''' </summary>
        Private ReadOnly _keyboardService As IKeyboardHandlerService


        Public Sub New(richEdit As RichEditControl, moveAfterEnter As Boolean)
            _ownerRichEdit = richEdit
            _moveAfterEnter = moveAfterEnter
            _keyboardService = _ownerRichEdit.GetService(Of IKeyboardHandlerService)()
        End Sub

        Public Sub OnKeyDown(e As System.Windows.Forms.KeyEventArgs) Implements IKeyboardHandlerService.OnKeyDown

            'Hack for Ctrl+ENTER -> Just push ENTER
            If e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso e.Modifiers = System.Windows.Forms.Keys.Control Then
                ' A fresh Enter with no modifiers goes straight to the inner service, bypassing
                ' the Enter checks below, and SuppressKeyPress keeps it from raising a key press.
                Dim pressedKey = New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.Enter)
                pressedKey.SuppressKeyPress = True
                _keyboardService.OnKeyDown(pressedKey)
                e.Handled = True
                Exit Sub
            End If

            ' Without move-after-enter, any unsuppressed Enter is consumed, so the editor gets no
            ' line break; KeyCode ignores modifiers, so Shift+Enter is consumed too.
            If (Not _moveAfterEnter AndAlso e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso Not e.SuppressKeyPress) Then
                e.Handled = True
                Exit Sub
            End If

            ' Control combinations other than select all, copy, paste, cut and undo are left
            ' unhandled and are not passed to the editor, so Ctrl+Tab also stops here.
            If e.KeyCode <> System.Windows.Forms.Keys.None AndAlso e.Control AndAlso Not (e.KeyCode = System.Windows.Forms.Keys.A Or e.KeyCode = System.Windows.Forms.Keys.C Or e.KeyCode = System.Windows.Forms.Keys.V Or e.KeyCode = System.Windows.Forms.Keys.X Or e.KeyCode = System.Windows.Forms.Keys.Z) Then
                e.Handled = False
                Exit Sub
            End If

            If e.KeyCode = System.Windows.Forms.Keys.Tab Then
                Dim requesst As TraversalRequest
                If e.Modifiers = System.Windows.Forms.Keys.Shift Then
                    requesst = New TraversalRequest(FocusNavigationDirection.Previous)

                Else
                    requesst = New TraversalRequest(FocusNavigationDirection.Next)
                End If

                Dim sender = CType(Keyboard.FocusedElement, UIElement)
                If Not sender Is Nothing Then
                    sender.MoveFocus(requesst)
                End If

                e.Handled = True
                Exit Sub
            End If

            If _moveAfterEnter AndAlso e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso e.KeyCode = System.Windows.Forms.Keys.Enter AndAlso Not e.SuppressKeyPress AndAlso Keyboard.Modifiers = ModifierKeys.None Then
                Dim focusedElement = CType(Keyboard.FocusedElement, UIElement)
                If Not focusedElement Is Nothing Then
                    focusedElement.MoveFocus(New TraversalRequest(FocusNavigationDirection.Next))
                End If
                e.Handled = True
                Exit Sub
            End If

            _keyboardService.OnKeyDown(e)
        End Sub

        Public Sub OnKeyPress(e As System.Windows.Forms.KeyPressEventArgs) Implements IKeyboardHandlerService.OnKeyPress
            _keyboardService.OnKeyPress(e)
        End Sub

        Public Sub OnKeyUp(e As System.Windows.Forms.KeyEventArgs) Implements IKeyboardHandlerService.OnKeyUp
            _keyboardService.OnKeyUp(e)
        End Sub

    End Class
End Namespace
