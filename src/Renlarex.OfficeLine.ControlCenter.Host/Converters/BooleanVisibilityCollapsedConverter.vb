Imports System.Globalization
Imports System.Windows
Imports System.Windows.Data

Namespace Converters
    ''' <summary>
    ''' Maps True to Visible, and False or null to Collapsed, so a hidden element takes no layout
    ''' space.
    ''' </summary>
    Class BooleanVisibilityCollapsedConverter
        Implements IValueConverter

        ''' <summary>
        ''' Converts a value. 
        ''' </summary>
        ''' <param name="value">The value produced by the binding source.</param>
        ''' <param name="targetType">The type of the binding target property.</param>
        ''' <param name="parameter">The converter parameter to use.</param>
        ''' <param name="culture">The culture to use in the converter.</param>
        ''' <returns>A converted value. If the method returns null, the valid null value is used.</returns>
        Public Function Convert(ByVal value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
            ' A null source counts as false.
            If value Is Nothing Then
                Return Visibility.Collapsed
            End If

            Return If(CType(value, Boolean), Visibility.Visible, Visibility.Collapsed)
        End Function
        ''' <summary>
        ''' Converts a value. 
        ''' </summary>
        ''' <param name="value">The value that is produced by the binding target.</param>
        ''' <param name="targetType">The type to convert to.</param>
        ''' <param name="parameter">The converter parameter to use.</param>
        ''' <param name="culture">The culture to use in the converter.</param>
        ''' <returns>A converted value. If the method returns null, the valid null value is used.</returns>
        Public Function ConvertBack(ByVal value As Object, targetType As System.Type, parameter As Object, culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
            ' A null target value converts back to False.
            If value Is Nothing Then
                Return False
            End If

            Return CByte(value) = Visibility.Visible
        End Function
    End Class
End Namespace
