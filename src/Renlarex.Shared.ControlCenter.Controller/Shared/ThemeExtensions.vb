' Declares the attached Double value LabelMaxWidth, with a default of positive infinity and the
' static Get and Set pair that XAML uses for attached properties.
Imports System.Windows

Namespace [Shared]
	Public Class ThemeExtensions
		''' <summary>
		''' Private, so only the static members are used.
		''' </summary>
		Private Sub New()
		End Sub

		Public Shared ReadOnly LabelMaxWidthProperty As DependencyProperty =
		DependencyProperty.RegisterAttached("LabelMaxWidth", GetType(Double), GetType(ThemeExtensions), New PropertyMetadata(Double.PositiveInfinity))
		Public Shared Function GetLabelMaxWidth(ByVal obj As DependencyObject) As Double
			Return CDbl(obj.GetValue(LabelMaxWidthProperty))
		End Function
		Public Shared Sub SetLabelMaxWidth(ByVal obj As DependencyObject, ByVal value As Double)
			obj.SetValue(LabelMaxWidthProperty, value)
		End Sub
	End Class
End Namespace
