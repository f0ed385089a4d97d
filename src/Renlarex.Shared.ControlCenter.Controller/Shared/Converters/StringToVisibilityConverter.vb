' Shows an element only when the bound value has visible text. Nothing, an empty string or
' whitespace collapses it.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class StringToVisibilityConverter : Implements IValueConverter

        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.Convert
            If (value Is Nothing) Then
                Return Visibility.Collapsed
            Else
                ' ToString lets non-string values count too, so a number or object is visible
                ' whenever its text is not blank.
                If (String.IsNullOrWhiteSpace(value.ToString)) Then
                    Return Visibility.Collapsed
                Else
                    Return Visibility.Visible
                End If
            End If

        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As CultureInfo) As Object Implements IValueConverter.ConvertBack
            ' Write-back always produces an empty string, so this converter is meant for one-way
            ' bindings.
            Return ""
        End Function


    End Class
End Namespace
