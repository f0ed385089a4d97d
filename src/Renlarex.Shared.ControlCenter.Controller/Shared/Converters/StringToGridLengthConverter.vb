' Binding converter between strings and WPF GridLength values, used for row or column sizes. Both
' directions go through GridLengthConverter with the invariant culture. The ConverterParameter
' acts as a fallback when the bound value cannot be converted or is Nothing. When neither works,
' Nothing is returned instead of an exception.
Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class StringToGridLengthConverter : Implements IValueConverter

        ''' <summary>
        ''' Diese Methode konvertiert einen String in ein GridLength.
        ''' </summary>
        ''' <param name="value">Der zu konvertierende String.</param>
        ''' <returns>Eine GridLength Instanz.</returns>
        Public Function Convert(value As Object,
                                targetType As Type,
                                parameter As Object,
                                culture As System.Globalization.CultureInfo
        ) As Object Implements IValueConverter.Convert
            ' A new GridLengthConverter is created on each call, so the converter instance keeps
            ' no state between bindings.
            Dim converter As New GridLengthConverter
            Dim result As Object

            Try
                ' The invariant culture fixes the decimal point, so "1.5*" means one and a half
                ' star units on every machine; "Auto", "2*" and "100" are also accepted.
                result = converter.ConvertFrom(Nothing, CultureInfo.InvariantCulture, value)
            Catch
                Try
                    ' If the bound value cannot be converted, the ConverterParameter is parsed
                    ' instead. For example, a value "abc" with the parameter "Auto" yields an Auto
                    ' length.
                    result = converter.ConvertFrom(Nothing, CultureInfo.InvariantCulture, parameter)
                Catch
                    ' When both value and parameter fail, Nothing is returned.
                    Return Nothing
                End Try
            End Try

            Return result
        End Function

        ''' <summary>
        ''' Diese Methode konvertiert ein GridLength zurück in einen String.
        ''' </summary>
        ''' <param name="value">Ein GridLength.</param>
        ''' <returns>Eine String-Repräsentation des GridLength.</returns>
        Public Function ConvertBack(value As Object,
                                    targetType As Type,
                                    parameter As Object,
                                    culture As System.Globalization.CultureInfo
        ) As Object Implements IValueConverter.ConvertBack
            Dim converter As New GridLengthConverter
            Dim result As Object

            Try
                ' A Nothing value falls back to converting the parameter, and a Nothing parameter
                ' gives Nothing. For example, a star length of 2 becomes "2*", and a pixel length
                ' of 100 becomes "100".
                result = _
                If(value Is Nothing,
                   If(parameter Is Nothing, Nothing, converter.ConvertTo(Nothing, CultureInfo.InvariantCulture, parameter, GetType(String))),
                   converter.ConvertTo(Nothing, CultureInfo.InvariantCulture, value, GetType(String))
                )
            Catch
                ' Any conversion error on write-back hands Nothing to the source instead of
                ' raising an exception.
                Return Nothing
            End Try

            Return result
        End Function

    End Class
End Namespace
