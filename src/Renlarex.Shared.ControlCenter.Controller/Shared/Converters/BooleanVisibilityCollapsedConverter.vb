' Turns a Boolean into Visible or Collapsed, so a False value takes no layout space, and turns
' Visibility back into a Boolean. As a MarkupExtension that returns itself, it can be used inline
' in XAML without a resource entry.
Imports System.Windows.Data
Imports System.Windows
Imports System.Windows.Markup
Namespace [Shared].Converters
    Friend Class BooleanVisibilityCollapsedConverter

        Inherits MarkupExtension
        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            ' Null is handled first, so CBool only sees real values; CBool treats numbers other
            ' than zero as True.
            If value Is Nothing Then
                Return Visibility.Collapsed
            End If
            If CBool(value) Then
                Return Visibility.Visible
            Else
                Return Visibility.Collapsed
            End If

        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            If value Is Nothing Then
                Return False
            Else
                ' Visibility.Visible has the underlying value 0, so Visible gives True and Hidden
                ' (1) or Collapsed (2) give False.
                Return CByte(value) = 0
            End If
        End Function

        Public Overrides Function ProvideValue(ByVal serviceProvider As System.IServiceProvider) As Object
            Return Me
        End Function
    End Class
End Namespace
