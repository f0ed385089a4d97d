' Binding converter that ignores the bound value and returns the resource string named by the
' ConverterParameter, looked up with the current culture. Without a parameter it returns an empty
' string, and it does not support converting back.
Imports System.Globalization
Imports System.Resources
Imports System.Windows
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class StringResourceConverter : Implements IValueConverter

        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
            Dim result As String = String.Empty
            ' CStr turns a missing parameter into Nothing, which the empty check below treats like
            ' an empty name.
            Dim resourceName As String = CStr(parameter)

            If (Not String.IsNullOrEmpty(resourceName)) Then
                result = My.Resources.ResourceManager.GetString(resourceName, culture:=CultureInfo.CurrentCulture)
            End If
            Return result
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
            ' UnsetValue tells WPF that no value is produced on write-back, so the source property
            ' is left untouched.
            Return DependencyProperty.UnsetValue
        End Function
    End Class
End Namespace
