' Negates a Boolean in both directions, for binding a property to its opposite. CBool(Nothing) is
' False, so null becomes True, and values CBool cannot convert throw.
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class InverseBooleanConverter
        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            Return Not CBool(value)
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            Return Not CBool(value)
        End Function
    End Class
End Namespace
