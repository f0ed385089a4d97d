' Converts a bound value, typically a Tag, to a Double width using invariant number parsing. It
' returns UnsetValue when the value cannot be converted.
Imports System.Globalization
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class TagToWidthConverter : Implements IValueConverter

        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
            Dim result As Double = 0.0
            Try
                ' With the invariant culture "12.5" becomes 12.5 regardless of the user's locale;
                ' a Nothing value converts to 0.0.
                result = System.Convert.ToDouble(value, CultureInfo.InvariantCulture)
            Catch ex As Exception
                ' UnsetValue makes WPF fall back to the binding's FallbackValue or the property
                ' default instead of applying 0.
                Return System.Windows.DependencyProperty.UnsetValue
            End Try
            Return result
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
            Return String.Empty
        End Function


    End Class
End Namespace
