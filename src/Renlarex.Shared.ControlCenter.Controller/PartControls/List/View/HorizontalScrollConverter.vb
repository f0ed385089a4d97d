' Hides the horizontal scroll bar when bound to True and leaves it on Auto otherwise.
Imports System.Windows
Imports System.Windows.Data

Namespace PartControls.List.View
    Public Class HorizontalScrollConverter
        Implements IValueConverter

        Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            ' Null, False and any non-Boolean value all give Auto.
            If value IsNot Nothing AndAlso TypeOf value Is Boolean AndAlso CType(value, Boolean) Then
                Return System.Windows.Controls.ScrollBarVisibility.Hidden
            Else
                Return System.Windows.Controls.ScrollBarVisibility.Auto
            End If

        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            ' Works one way only: UnsetValue is returned, so nothing is written back to the
            ' source.
            Return DependencyProperty.UnsetValue
        End Function

    End Class
End Namespace
