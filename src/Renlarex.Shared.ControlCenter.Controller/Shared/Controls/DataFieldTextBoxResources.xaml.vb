' Event handlers for the data-field text editors defined in a XAML resource dictionary. When the
' editor's context menu opens, its first item is set up from the view model's function button.
' Ctrl+Enter inserts a line break at the caret, and a plain Enter moves focus on when the
' application's MoveAfterEnter setting allows it. Changes in keyboard focus go through
' TextEditHelper, which hooks up a text-changed handler. That handler uses the shared
' _isFirstKeyStroke flag to clear the field's errors once. The info button pushes the editor value
' to its source straight away.
Imports DevExpress.Xpf.Editors
Imports System.Windows

Namespace [Shared].Controls
    Partial Friend Class DataFieldTextBoxResources
        ''' <summary>
        ''' This flag is passed to TextEditHelper.RegisterTextChanged with every focus change.
        ''' OnTextChangedEventHandler acts only while the flag is True, and it sets the flag to
        ''' False after its first clear.
        ''' </summary>
        Private _isFirstKeyStroke As Boolean

#Region "Event Handling"

        ''' <summary>
        ''' The handler expects the menu's first item to be a MenuItem. The title comes from the
        ''' view model's GetFunctionButtonTitle delegate, called with FunctionButtonFunctionName. If
        ''' there is no delegate, buttonText stays empty and the header is left as it is.
        ''' </summary>
        Private Sub textEdit_ContextMenuOpening(sender As Object, e As System.Windows.Controls.ContextMenuEventArgs)
            If TypeOf sender Is TextEdit Then
                Dim btn As TextEdit = DirectCast(sender, TextEdit)
                Dim vm As DataFieldTextBoxViewModel = DirectCast(btn.DataContext, DataFieldTextBoxViewModel)
                Dim buttonText As String = ""
                Dim mi As System.Windows.Controls.MenuItem = DirectCast(btn.ContextMenu.Items(0), System.Windows.Controls.MenuItem)
                If mi IsNot Nothing Then
                    If vm.GetFunctionButtonTitle IsNot Nothing Then
                        buttonText = vm.GetFunctionButtonTitle(vm.FunctionButtonFunctionName)
                        mi.Header = buttonText
                    End If
                    ' An empty title, including the case with no title delegate, collapses the
                    ' item so the menu shows no blank entry.
                    If buttonText = "" Then
                        mi.Visibility = Windows.Visibility.Collapsed
                    Else
                        mi.Visibility = Windows.Visibility.Visible
                    End If
                    mi.IsEnabled = True
                    ' The command and its parameter are set again on every opening, so the item
                    ' always runs the function of the current view model.
                    mi.Command = vm.FunctionButtonCommand
                    mi.CommandParameter = vm.FunctionButtonFunctionName
                End If
            End If
        End Sub


        Private Sub MemoEdit_PreviewKeyDown(sender As Object, e As Input.KeyEventArgs)

            If TypeOf sender Is TextEdit Then

                Dim t As TextEdit

                t = DirectCast(sender, TextEdit)

                If (e.Key = Input.Key.Enter Or e.Key = Input.Key.Return) AndAlso (Input.Keyboard.IsKeyDown(Input.Key.LeftCtrl) Or Input.Keyboard.IsKeyDown(Input.Key.RightCtrl)) Then

                    ' The line break is inserted at the caret, and the caret is placed after it.
                    ' For example, text "ab" with the caret at 1 becomes "a" + NewLine + "b", and
                    ' the caret moves to 1 plus the newline length.
                    Dim caretPosition As Integer = t.SelectionStart

                    'Key code for enter
                    t.Text = t.Text.Insert(caretPosition, Environment.NewLine)
                    t.SelectionStart = caretPosition + Environment.NewLine.Length
                    ' Marking the key as handled stops the editor from processing this Enter any
                    ' further.
                    e.Handled = True

                ElseIf e.Key = Input.Key.Enter Or e.Key = Input.Key.Return Then
                    ' This starts as False, so without a DataFieldTextBoxViewModel a plain Enter
                    ' does nothing here.
                    Dim moveAfterEnter As Boolean

                    Dim vm = TryCast(t.DataContext, DataFieldTextBoxViewModel)
                    If vm IsNot Nothing Then
                        moveAfterEnter = vm.ParentViewModel.Presenter.Host.AppInfo.MoveAfterEnter
                    End If

                    If moveAfterEnter Then
                        t.MoveFocus(New Input.TraversalRequest(Input.FocusNavigationDirection.Next))
                    End If
                End If
            End If
        End Sub


        ''' <summary>
        ''' When the text is not empty and the caret is at the start, the caret moves to the end.
        ''' For example, "12345" with the caret at 0 gets the caret at 5. Any other caret position
        ''' is kept.
        ''' </summary>
        Private Sub OnButtonGotFocus(sender As Object, e As EventArgs)
            If TypeOf sender Is ButtonEdit Then
                Dim t As ButtonEdit = DirectCast(sender, ButtonEdit)
                If Not String.IsNullOrEmpty(t.Text) AndAlso t.CaretIndex = 0 Then
                    t.CaretIndex = t.Text.Length
                End If
            End If
        End Sub


        ''' <summary>
        ''' e.NewValue is the new IsKeyboardFocusWithin state. The helper uses it together with the
        ''' shared flag to decide how to treat the text-changed handler.
        ''' </summary>
        Private Sub TextEdit_IsKeyboardFocusWithinChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
            TextEditHelper.RegisterTextChanged(DirectCast(sender, TextEdit), e.NewValue, AddressOf OnTextChangedEventHandler, _isFirstKeyStroke)
        End Sub


        ''' <summary>
        ''' The sender is the editor's inner TextBox, whose DataContext is the TextEdit. The
        ''' TextEdit's DataContext in turn must be a DataFieldViewModel. If either TryCast fails,
        ''' nothing happens and the flag stays set.
        ''' </summary>
        Private Sub OnTextChangedEventHandler(sender As Object, e As System.Windows.Controls.TextChangedEventArgs)

            If _isFirstKeyStroke Then

                Dim t As System.Windows.Controls.TextBox = TryCast(sender, System.Windows.Controls.TextBox)

                If t IsNot Nothing Then

                    Dim edit As TextEdit = TryCast(t.DataContext, TextEdit)
                    If edit IsNot Nothing Then

                        Dim vm = DirectCast(edit.DataContext, DataFieldViewModel)
                        'kann sein, dass PropertyChanged nicht bei Eingabe in Textfeld kommt
                        vm.ClearErrorsAndWarnings()
                        _isFirstKeyStroke = False
                    End If

                End If

            End If

        End Sub


        Private Sub ButtonInfo_Click(sender As Object, e As Windows.RoutedEventArgs)

            ' The clicked button's DataContext is the ButtonInfo, and the ButtonInfo's Parent is
            ' the owning ButtonEdit.
            Dim bi = DirectCast(sender, System.Windows.Controls.Button)
            Dim be As ButtonInfo = DirectCast(bi.DataContext, ButtonInfo)
            Dim t As ButtonEdit
            t = DirectCast(be.Parent, ButtonEdit)
            Dim expression As System.Windows.Data.BindingExpression = t.GetBindingExpression(BaseEdit.EditValueProperty)
            ' UpdateSource writes the current EditValue to the bound property at once, without
            ' waiting for the binding's usual update trigger.
            expression.UpdateSource()

        End Sub

#End Region

    End Class
End Namespace
