Imports System.Windows.Data

Namespace [Shared]

    ''' <summary>
    ''' Converter instances the XAML takes as {x:Static shared:GlobalConverter.Name}.
    ''' </summary>
    Public NotInheritable Class GlobalConverter

        ''' <summary>
        ''' True gives Visible; False, Nothing or any other value gives Hidden, so the element keeps
        ''' its space.
        ''' </summary>
        Public Shared ReadOnly NotYesToHidden As IValueConverter = New NotYesToHiddenConverter()

        Private Sub New()
        End Sub

        Private Class NotYesToHiddenConverter
            Implements IValueConverter

            Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As Globalization.CultureInfo) As Object Implements IValueConverter.Convert
                Return If(TypeOf value Is Boolean AndAlso CBool(value), System.Windows.Visibility.Visible, System.Windows.Visibility.Hidden)
            End Function

            Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
                Throw New NotSupportedException()
            End Function
        End Class

    End Class

End Namespace
