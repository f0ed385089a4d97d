' Maps a bound value to True only when its text, upper-cased with the current culture, equals
' "TRUE". On write-back it renders a Boolean as "TRUE" or "FALSE". Both directions turn any
' exception into a false result.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class StringToBooleanConverter : Implements IValueConverter
        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            Try
                ' Upper-casing makes "true", "True" and "TRUE" all match; a null value throws in
                ' ToString and falls to the Catch.
                If (value.ToString.ToUpper(CultureInfo.CurrentCulture).Equals("TRUE")) Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception

                Return False
            End Try
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            Try
                ' Boolean.Parse accepts "True" or "false" in any case; any other text throws and
                ' ends up as "FALSE".
                Return If(Boolean.Parse(value.ToString()), "TRUE", "FALSE")
            Catch ex As Exception

                Return "FALSE"
            End Try
        End Function

    End Class
End Namespace
