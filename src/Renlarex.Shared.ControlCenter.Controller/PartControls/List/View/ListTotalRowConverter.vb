' Maps the total summary data of a column to an integer from 0 to 6 that depends on the summary
' kind. Selected custom totals map to 0, all or info custom totals to 1, and then sum, average,
' count, max and min follow in that order. Inputs are checked the same way as for the prefix
' label, and missing inputs return Nothing instead of a number.
Imports System.Globalization
Imports System.Windows.Data
Imports DevExpress.Data
Imports DevExpress.Xpf.Grid

Namespace PartControls.List.View
    Friend Class ListTotalRowConverter
        Implements IMultiValueConverter

        Public Function Convert(ByVal values() As Object, ByVal targetType As Type, ByVal parameter As Object,
                                ByVal culture As CultureInfo) As Object Implements IMultiValueConverter.Convert

            ' Only the second input, the total summary data, is read, but two inputs are required.
            If values Is Nothing Then Return Nothing
            If values.Length < 2 Then Return Nothing

            ' values 0 = Wert der Zelle (ungeeignet)
            ' values 1 = Daten zur Summierung
            Dim data = TryCast(values(1), GridTotalSummaryData)
            If data Is Nothing Then Return Nothing
            If data.Column Is Nothing Then Return Nothing
            If data.Column.DataContext Is Nothing Then Return Nothing
            ' The column must carry a ListColumnViewModel with a display field, even though the
            ' result depends only on the summary item.
            If data.Item Is Nothing Then Return Nothing

            Dim columnViewModel = TryCast(data.Column.DataContext, ListColumnViewModel)
            If columnViewModel Is Nothing Then Return Nothing
            If columnViewModel.DisplayField Is Nothing Then Return Nothing

            ' For example, a Count summary returns 4, and a Custom summary tagged "Info" returns
            ' 1, the same as "All".
            Select Case data.Item.SummaryType
                Case DevExpress.Data.SummaryItemType.Custom
                    ' A Custom summary with no tag or an unrecognised tag leaves this block and
                    ' reaches the final return of 1.
                    If data.Item.Tag IsNot Nothing Then
                        Select Case data.Item.Tag.ToString
                            Case "Selected"
                                Return 0
                            Case "All"
                                Return 1
                            Case "Info"
                                Return 1
                        End Select
                    End If

                Case DevExpress.Data.SummaryItemType.Sum
                    Return 2

                Case DevExpress.Data.SummaryItemType.Average
                    Return 3

                Case DevExpress.Data.SummaryItemType.Count
                    Return 4

                Case DevExpress.Data.SummaryItemType.Max
                    Return 5

                Case DevExpress.Data.SummaryItemType.Min
                    Return 6

            End Select
            ' This is the default for None, unlisted kinds and unmatched custom tags, so every
            ' input that passes the checks yields a number from 0 to 6.
            Return 1
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As Type, ByVal parameter As Object,
                                    ByVal culture As CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack

            Throw New NotImplementedException()
        End Function
    End Class
End Namespace
