Imports System.Windows
Imports System.Windows.Input
Imports DevExpress.Xpf.Editors

Namespace [Shared].Controls
    ''' <summary> Hpler class for setting Shortcuts in UserControls </summary>
    Friend Class FunctionButtonCommandHelper
        ''' <summary> <see cref="System.Windows.DependencyProperty"/> for <see cref="Input.KeyGesture"/></summary>
        Public Shared ReadOnly KeyGestureProperty As DependencyProperty = _
            DependencyProperty.RegisterAttached("KeyGesture", _
                                                GetType(KeyGesture), _
                                                GetType(FunctionButtonCommandHelper), _
                                                New FrameworkPropertyMetadata(AddressOf KeyGesturePropertyChanged))

        ''' <summary>
        ''' Private constructor: the class only carries the attached property and its shared
        ''' handlers.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary> Setter for a KeyGesture</summary>
        ''' <param name="element">       The element. </param>
        ''' <param name="value">The value.</param>
        Public Shared Sub SetKeyGesture(element As UIElement, value As KeyGesture)
            element.SetValue(KeyGestureProperty, value)
        End Sub

        ''' <summary> Getter for <see cref="Input.KeyGesture"/></summary>
        ''' <param name="element">       The element. </param>
        ''' <returns> The key gesture. </returns>
        Public Shared Function GetKeyGesture(element As UIElement) As KeyGesture
            Return DirectCast(element.GetValue(KeyGestureProperty), KeyGesture)
        End Function

        ''' <summary> ValueChangedHandler</summary>
        ''' <param name="source">   The source of the event. </param>
        ''' <param name="e">      Routed event information. </param>
        Private Shared Sub KeyGesturePropertyChanged(source As DependencyObject, e As DependencyPropertyChangedEventArgs)
            ' An AutoCompleteTextBox is not handled here. Its gesture is copied onto its
            ' AutoCompleteText1 element, which runs this handler again with that element as the
            ' source.
            Dim aBox = TryCast(source, AutoCompleteTextBox)
            If aBox IsNot Nothing Then
                SetKeyGesture(aBox.AutoCompleteText1, GetKeyGesture(aBox))
            Else
                Dim editor = TryCast(source, ButtonEdit)
                If editor IsNot Nothing Then
                    ' The gesture is read again on every key press, so a later change of the
                    ' property takes effect without reattaching.
                    AddHandler editor.PreviewKeyDown, AddressOf editor_PreviewKeyDown
                End If
            End If
        End Sub

        ''' <summary> KeyDown EventHandler</summary>
        ''' <param name="sender">   The source of the event. </param>
        ''' <param name="e">      Routed event information. </param>
        Private Shared Sub editor_PreviewKeyDown(sender As Object, e As KeyEventArgs)
            Dim editor = TryCast(sender, ButtonEdit)
            If editor IsNot Nothing Then
                Dim keyGesture = TryCast(editor.GetValue(KeyGestureProperty), KeyGesture)
                ' Modifiers must match exactly, so Ctrl+F5 does not fire a gesture set for F5
                ' alone.
                If keyGesture IsNot Nothing AndAlso e.Key = keyGesture.Key AndAlso keyGesture.Modifiers = Keyboard.Modifiers Then
                    ' Only the first button with Tag "FunctionButton" is run. Without one, or
                    ' without a command or a non-empty parameter, the key stays unhandled and
                    ' reaches the editor.
                    Dim functionButton = TryCast(editor.Buttons.FirstOrDefault(Function(b) Equals(b.Tag, "FunctionButton")), ButtonInfo)
                    If functionButton IsNot Nothing AndAlso functionButton.Command IsNot Nothing AndAlso functionButton.CommandParameter IsNot Nothing AndAlso Not String.IsNullOrEmpty(functionButton.CommandParameter.ToString) Then
                        functionButton.Command.Execute(functionButton.CommandParameter)
                        e.Handled = True
                    End If
                End If
            End If
        End Sub
    End Class
End Namespace
