' Reads one cell value from a data row for a grid cell. values(0) is the RealTimeData Row and
' values(1) is the field name, and the result is the row's indexer for that name.
Imports System.Windows
Imports System.Windows.Data

Namespace [Shared].Converters
    Friend Class EditGridCellDataToCellViewModelConverter
        Implements IMultiValueConverter

        Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type,
                                ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert
            Dim row As RealTimeData.Common.Row = TryCast(values(0), RealTimeData.Common.Row)
            Dim fieldName As String = TryCast(values(1), String)

            ' Until both bindings deliver a Row and a String, the result is UnsetValue rather than
            ' an error.
            If Not row Is Nothing AndAlso Not fieldName Is Nothing Then
                Return row(fieldName)
            End If
            Return DependencyProperty.UnsetValue
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type,
                                    ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
            ' Returning Nothing offers no values back to the sources, so edits are not pushed back
            ' through this converter.
            Return Nothing
        End Function
    End Class
End Namespace
