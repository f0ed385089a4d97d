' Scales a percentage to an absolute width: ratio times maxWidth divided by 100. The single-value
' form takes the maximum width from the converter parameter, and the multi-value form takes it
' from values(1), so it can be bound. Both numbers are read with the invariant culture, so string
' input must use a dot as decimal separator.
Imports System.Windows.Data
Imports System.Windows

Namespace [Shared].Converters
    ''' <summary>
    ''' Konvertiert den übergebenen Breitenwert für die Kopfdatentabelle
    ''' </summary>
    Friend Class PercentageConverter : Inherits DependencyObject : Implements IValueConverter, IMultiValueConverter

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            Throw New NotImplementedException
        End Function

        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            Try
                Dim ratio As Double = System.Convert.ToDouble(value, Globalization.CultureInfo.InvariantCulture)
                Dim maxWidth As Double = System.Convert.ToDouble(parameter, Globalization.CultureInfo.InvariantCulture)

                ' Widths below 1, including a missing parameter that converts to 0, become 100, so
                ' the result equals the ratio itself. Example: 25 with parameter 800 gives 200,
                ' and 25 with no parameter gives 25.
                If maxWidth < 1 Then
                    maxWidth = 100
                End If

                Return CDbl((ratio * maxWidth) / 100)
            Catch ex As Exception
                ' Unparseable input yields a width of 1.0 instead of an error.
                Return 1.0
            End Try
        End Function

        Public Function IMultiValueConverter_Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
            ' values(0) is the percentage and values(1) takes the place of the converter
            ' parameter.
            Return Convert(values(0), targetType, values(1), culture)
        End Function

        ''' <summary>
        ''' This delegates to the single-value ConvertBack, which throws NotImplementedException, so
        ''' this direction throws as well.
        ''' </summary>
        Public Function IMultiValueConverter_ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
            Dim result As Object() = {ConvertBack(value, targetTypes(0), parameter, culture)}
            Return result
        End Function

    End Class
End Namespace
