Imports System.Windows.Data
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataInfo.View

Namespace [Shared].Converters
    Friend Class ModelToDefaultColumnsConverter
        Implements IValueConverter

        ''' <summary>
        ''' Returns a boxed Boolean for a flag binding. It is True only when visibleColumns is above
        ''' 1.
        ''' </summary>
        Public Function Convert(value As Object, targetType As Type, parameter As Object, culture As Globalization.CultureInfo) As Object Implements IValueConverter.Convert
            Try
                Dim isLargeFromCt As Boolean = False
                Dim model As DataInfoGroupItem

                ' Starts at zero and is compared against the threshold of more than one below.
                Dim visibleColumns As Integer = 0

                ' The type is matched by its name only.
                If value.GetType().Name.Equals("DataInfoGroupItem") Then
                    model = DirectCast(value, DataInfoGroupItem)
                End If

                ' For example, 2 or 3 visible columns give True, while 0 or 1 give False.
                If visibleColumns > 1 Then
                    isLargeFromCt = True
                End If

                Return isLargeFromCt
            Catch ex As Exception
                ' Any failure returns False, including a null value whose GetType call throws.
                Return False
            End Try
        End Function

        Public Function ConvertBack(value As Object, targetType As Type, parameter As Object, culture As Globalization.CultureInfo) As Object Implements IValueConverter.ConvertBack
            ' The conversion is one-way. Writing back gives String.Empty, not a Boolean or a
            ' model.
            Return String.Empty
        End Function
    End Class
End Namespace
