Namespace Global.Renlarex.Shared.Dialogs.Wpf.Behavior
    ''' <summary>
    ''' Attached property AbsorbInput. While it is True on an element, mouse, wheel, keyboard and
    ''' text input aimed at the element or its children is marked handled before it arrives, so the
    ''' element stays visible but does not react. Setting it to False lets input through again.
    ''' </summary>
    Public NotInheritable Class AbsorbUserInputBehavior

        Public Shared ReadOnly AbsorbInputProperty As DependencyProperty =
            DependencyProperty.RegisterAttached("AbsorbInput", GetType(Boolean), GetType(AbsorbUserInputBehavior),
                                                New PropertyMetadata(False, AddressOf OnAbsorbInputChanged))

        Private Shared ReadOnly AbsorbedEvents As RoutedEvent() = {
            UIElement.PreviewMouseDownEvent, UIElement.PreviewMouseUpEvent, UIElement.PreviewMouseWheelEvent,
            UIElement.PreviewKeyDownEvent, UIElement.PreviewKeyUpEvent, UIElement.PreviewTextInputEvent}

        Private Shared ReadOnly AbsorbHandler As New RoutedEventHandler(AddressOf Absorb)

        Private Sub New()
        End Sub

        Public Shared Function GetAbsorbInput(element As UIElement) As Boolean
            Return CBool(element.GetValue(AbsorbInputProperty))
        End Function

        Public Shared Sub SetAbsorbInput(element As UIElement, value As Boolean)
            element.SetValue(AbsorbInputProperty, value)
        End Sub

        Private Shared Sub OnAbsorbInputChanged(d As DependencyObject, e As DependencyPropertyChangedEventArgs)
            Dim element = TryCast(d, UIElement)
            If element Is Nothing Then Return

            ' The callback runs only on a real change, so each handler is added once.
            For Each routedEvent In AbsorbedEvents
                If CBool(e.NewValue) Then
                    element.AddHandler(routedEvent, AbsorbHandler)
                Else
                    element.RemoveHandler(routedEvent, AbsorbHandler)
                End If
            Next
        End Sub

        Private Shared Sub Absorb(sender As Object, e As RoutedEventArgs)
            e.Handled = True
        End Sub
    End Class
End Namespace
