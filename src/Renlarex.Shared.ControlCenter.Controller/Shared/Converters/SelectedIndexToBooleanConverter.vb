' Turns a selected index into a Boolean that is True unless the index is -1, meaning nothing is
' selected. CInt(Nothing) is 0, so a null value gives True.
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class SelectedIndexToBooleanConverter
        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            Dim val As Integer = CInt(value)
            Return (val <> -1)
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            ' Converting back always yields index 0, whatever the Boolean is.
            Return 0
        End Function
    End Class
End Namespace
