' Binding converter that maps a value to True or False by comparing its exact runtime type with
' two configurable types. A match with TrueType wins over FalseType; a null value or a type
' matching neither gives DefaultValue. Converting back is not supported.
Imports System
Imports System.Windows
Imports System.Windows.Data

Namespace [Shared].Converters

	Public Class TypeToBooleanConverter
		Implements IValueConverter

		''' <summary>
		''' TrueType, FalseType and DefaultValue are set in XAML; each left unset simply takes no
		''' part in the match.
		''' </summary>
		Public Property TrueType() As Type

		Public Property FalseType() As Type

		Public Property DefaultValue() As Boolean

		Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert

			If value IsNot Nothing Then
				Dim realType As Type = value.GetType()

				' The comparison is exact type equality, so an instance of a subclass of TrueType
				' does not match.
				If TrueType IsNot Nothing AndAlso TrueType = realType Then
					Return True
				End If

				If FalseType IsNot Nothing AndAlso FalseType = realType Then
					Return False
				End If
			End If

			' Reached for Nothing, for an unmatched type, and when neither type is set;
			' DefaultValue is False unless configured.
			Return DefaultValue

		End Function

		Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
			Return DependencyProperty.UnsetValue
		End Function

	End Class
End Namespace
