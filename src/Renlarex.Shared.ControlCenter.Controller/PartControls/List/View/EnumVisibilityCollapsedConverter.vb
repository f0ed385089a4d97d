' Shows an element only when a bound enum value equals the member named in the converter
' parameter; for example, the value Edit with parameter "Edit" gives Visible, and with "View"
' gives Collapsed.
Imports System.Windows

Namespace PartControls.List.View
    Public Class EnumVisibilityCollapsedConverter
        Implements System.Windows.Data.IValueConverter


        Public Function Convert(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            ' A null value, an empty parameter or a value not defined in its enum yields
            ' UnsetValue, so the binding falls back to its default.
            If value Is Nothing Then Return DependencyProperty.UnsetValue
            Dim val As String = CType(parameter, String)
            If String.IsNullOrEmpty(val) Then Return DependencyProperty.UnsetValue
            If Not [Enum].IsDefined(value.GetType(), value) Then Return DependencyProperty.UnsetValue
            Dim paramValue As Object = [Enum].Parse(value.GetType(), val)
            Return If(paramValue.Equals(value), Visibility.Visible, Visibility.Collapsed)
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As Type, ByVal parameter As Object, ByVal culture As Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            ' ConvertBack ignores the bound value and parses the parameter into the target enum;
            ' if parsing fails, UnsetValue is returned.
            Dim ret As Object = DependencyProperty.UnsetValue

            Try
                Dim val As String = CType(parameter, String)
                ret = [Enum].Parse(targetType, val)
            Catch ex As Exception

            End Try

            Return ret
        End Function
    End Class
End Namespace
