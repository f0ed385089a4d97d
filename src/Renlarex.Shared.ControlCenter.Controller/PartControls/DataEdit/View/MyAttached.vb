' Provides an attached InputBindings property so markup can assign a whole InputBindingCollection
' to an element. The change callback copies that collection into the element's own InputBindings.
Imports System.Windows
Imports System.Windows.Input

Namespace PartControls.DataEdit.View
	Friend Class MyAttached

		Public Shared ReadOnly InputBindingsProperty As DependencyProperty = DependencyProperty.RegisterAttached("InputBindings", GetType(InputBindingCollection), GetType(MyAttached), New FrameworkPropertyMetadata(Nothing, New PropertyChangedCallback(AddressOf OnIsInputBindingChanged)))

		''' <summary>
		''' When nothing is set, a UIElement gets its own InputBindings back. Other objects get a
		''' new empty collection stored on them, so later additions persist.
		''' </summary>
		Public Shared Function GetInputBindings(obj As DependencyObject) As InputBindingCollection
			Dim value = DirectCast(obj.GetValue(InputBindingsProperty), InputBindingCollection)
			If value Is Nothing Then
				Dim uie = TryCast(obj, UIElement)
				If uie IsNot Nothing Then
					Return uie.InputBindings
				End If
				value = New InputBindingCollection()
				obj.SetValue(InputBindingsProperty, value)
			End If
			Return value
		End Function

		Public Shared Sub SetInputBindings(obj As DependencyObject, value As InputBindingCollection)
			obj.SetValue(InputBindingsProperty, value)
		End Sub

		''' <summary>
		''' Replaces rather than merges: existing bindings are cleared first, and a null value
		''' leaves none. Non-UIElement targets are ignored.
		''' </summary>
		Private Shared Sub OnIsInputBindingChanged(obj As DependencyObject, e As DependencyPropertyChangedEventArgs)
			Dim uie = TryCast(obj, UIElement)
			If uie Is Nothing Then
				Exit Sub
			End If

			uie.InputBindings.Clear()
			If e.NewValue IsNot Nothing Then
				uie.InputBindings.AddRange(DirectCast(e.NewValue, InputBindingCollection))
			End If
		End Sub

	End Class
End Namespace
