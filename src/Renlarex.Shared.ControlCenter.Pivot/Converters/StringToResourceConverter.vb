' Returns a localized string from the project's resource table, using the binding's converter
' parameter as the key and ignoring the bound value. Converting back is refused.
Imports System.Windows
Imports System.Windows.Data

Namespace Converters
	Public Class StringToResourceConverter
		Implements IValueConverter

		Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
			Dim text As String = String.Empty

			Dim key As String = CStr(parameter)

			If Not String.IsNullOrEmpty(key) Then
				' The binding's culture argument is not used; lookup always uses the thread's
				' current culture. A key with no entry gives Nothing.
				text = My.Resources.Resources.ResourceManager.GetString(key, System.Globalization.CultureInfo.CurrentCulture)
			End If

			Return text

		End Function

		Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
			Return DependencyProperty.UnsetValue
		End Function

	End Class
End Namespace
