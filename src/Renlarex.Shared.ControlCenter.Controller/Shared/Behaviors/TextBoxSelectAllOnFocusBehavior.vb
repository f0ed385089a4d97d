' Provides an attached Enabled property for TextBoxBase controls that selects all their text each
' time they get focus. Setting it to True subscribes a shared GotFocus handler, and setting it to
' False removes that handler.
Imports System.Windows
Imports System.Windows.Controls.Primitives

Namespace [Shared].Behaviors
    ''' <summary>
    ''' Behavior to select all text in a text box once it has been focused.
    ''' </summary>
    Friend Class TextBoxSelectAllOnFocusBehavior

        Public Shared ReadOnly EnabledProperty As DependencyProperty = DependencyProperty.RegisterAttached("Enabled", GetType(Boolean), GetType(TextBoxSelectAllOnFocusBehavior), New PropertyMetadata(False, AddressOf OnEnabledPropertyChanged))

        Public Shared Sub SetEnabled(ByVal element As TextBoxBase, ByVal enable As Boolean)
            element.SetValue(EnabledProperty, enable)
        End Sub

        Public Shared Function GetEnabled(ByVal element As TextBoxBase) As Boolean
            Return CBool(element.GetValue(EnabledProperty))
        End Function

        ''' <summary>
        ''' The callback runs only when the value actually changes, so repeated True settings do not
        ''' stack handlers. Elements that are not TextBoxBase are ignored.
        ''' </summary>
        Private Shared Sub OnEnabledPropertyChanged(ByVal sender As DependencyObject, ByVal e As DependencyPropertyChangedEventArgs)

            Dim control As TextBoxBase = TryCast(sender, TextBoxBase)

            If control Is Nothing Then Return

            If CBool(e.NewValue) Then
                AddHandler control.GotFocus, AddressOf TextBox_GotFocus
            Else
                RemoveHandler control.GotFocus, AddressOf TextBox_GotFocus
            End If

        End Sub

        ''' <summary>
        ''' The sender is the control the handler was attached to, which OnEnabledPropertyChanged
        ''' guarantees is a TextBoxBase.
        ''' </summary>
        Private Shared Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As RoutedEventArgs)

            Dim textBox As TextBoxBase = CType(sender, TextBoxBase)
            textBox.SelectAll()

        End Sub

    End Class
End Namespace
