' Turns a Boolean into Visible or Hidden, so the element keeps its layout space when the value is
' False. It must be declared as a resource because it is not a MarkupExtension.
Imports System.Windows.Data
Imports System.Windows
Namespace [Shared].Converters
    Friend Class BooleanVisibilityHiddenConverter
        Implements IValueConverter


        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            ' CBool(Nothing) is False in Visual Basic, so a null value gives Hidden.
            If CBool(value) Then
                Return Visibility.Visible
            Else
                Return Visibility.Hidden
            End If

        End Function


        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            ' Only Visible (underlying value 0) maps back to True.
            Return CByte(value) = 0
        End Function
    End Class
End Namespace
