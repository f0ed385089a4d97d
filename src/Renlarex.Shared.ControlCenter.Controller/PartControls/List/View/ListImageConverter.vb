' Picks the image for a grid cell from the cell's value and its column's view model. The value is
' matched against the indexed entries of the column's display field, and the matching entry's
' value is turned into a resource path and loaded through the image cache. Any missing piece along
' the way yields Nothing, so the cell shows no image.
Imports System.Globalization
Imports System.Windows.Data

Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.List.View
    Friend Class ListImageConverter
        Implements IMultiValueConverter

        Public Function Convert(ByVal values() As Object, ByVal targetType As Type, ByVal parameter As Object,
                                ByVal culture As CultureInfo) As Object Implements IMultiValueConverter.Convert

            ' Both the cell value and the column view model are required, so fewer than two inputs
            ' means no image.
            If values Is Nothing Then Return Nothing
            If values.Length < 2 Then Return Nothing

            ' values 0 = Wert der Zelle (sollte als ungebundenes Feld FieldNames.CellImage bereitgestellt werden)
            Dim value As Object
            ' The cell value may arrive wrapped in the grid's cell data or as the raw value, and
            ' both end up in the same variable.
            Dim editGridCellData = TryCast(values(0), EditGridCellData)
            If editGridCellData IsNot Nothing Then
                value = editGridCellData.Value
            Else
                value = values(0)
            End If
            If value Is Nothing Then Return Nothing

            ' values 1 = Datenmodell der Spalte

            Dim columnViewModel = TryCast(values(1), ListColumnViewModel)
            ' Without a column model, a display field or at least one indexed entry, there is
            ' nothing to match against.
            If columnViewModel Is Nothing Then Return Nothing
            If columnViewModel.DisplayField Is Nothing Then Return Nothing
            If columnViewModel.DisplayField.DataTypeIndexedInfos Is Nothing Then Return Nothing
            If columnViewModel.DisplayField.DataTypeIndexedInfos.Count <= 0 Then Return Nothing

            ' Indexes are compared as strings, so a cell value of 3 matches an entry whose Index
            ' is "3". Only the first match is used.
            Dim item = (From i In columnViewModel.DisplayField.DataTypeIndexedInfos Where i.Index = CStr(value)).
                FirstOrDefault()
            If item Is Nothing Then Return Nothing

            Return ImageCache.GetImage(columnViewModel.GetImageResourcePath(item.Value))
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As Type, ByVal parameter As Object,
                                    ByVal culture As CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack

            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
