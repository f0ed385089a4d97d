Imports System.Windows.Data

Namespace Converter
    ''' <summary>
    ''' Binds a radio button or an IsEnabled to one member of an enum: True when the bound value
    ''' equals the ConverterParameter. Checking writes the parameter back; unchecking writes nothing.
    ''' </summary>
    Friend Class EnumComparingConverter
        Implements IValueConverter

        Public Shared ReadOnly [Default] As New EnumComparingConverter()

        Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object,
           ByVal culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            Return Equals(value, parameter)
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object,
           ByVal culture As System.Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            If Equals(value, True) Then
                Return parameter
            End If
            Return Binding.DoNothing
        End Function
    End Class
End Namespace
