' Builds the short label shown in front of a total summary value, based on the summary item kind
' in the column's total data. Custom summaries are told apart by the text of their tag, and
' built-in kinds map to fixed symbols. Any nonempty label gets two trailing spaces to separate it
' from the value. Missing inputs return Nothing.
Imports System.Globalization
Imports System.Windows.Data
Imports DevExpress.Data
Imports DevExpress.Xpf.Grid

Namespace PartControls.List.View
    Friend Class ListTotalPrefixConverter
        Implements IMultiValueConverter

        Public Function Convert(ByVal values() As Object, ByVal targetType As Type, ByVal parameter As Object,
                                ByVal culture As CultureInfo) As Object Implements IMultiValueConverter.Convert

            ' The first input is never read, but at least two inputs are still required.
            If values Is Nothing Then Return Nothing
            If values.Length < 2 Then Return Nothing

            ' values 0 = Wert der Zelle (ungeeignet)
            ' values 1 = Daten zur Summierung
            Dim data = TryCast(values(1), GridTotalSummaryData)
            ' The column, its DataContext, the summary item and a ListColumnViewModel with a
            ' display field must all be present, even though the label depends only on the summary
            ' item.
            If data Is Nothing Then Return Nothing
            If data.Column Is Nothing Then Return Nothing
            If data.Column.DataContext Is Nothing Then Return Nothing
            If data.Item Is Nothing Then Return Nothing

            Dim columnViewModel = TryCast(data.Column.DataContext, ListColumnViewModel)
            If columnViewModel Is Nothing Then Return Nothing
            If columnViewModel.DisplayField Is Nothing Then Return Nothing

            ' This is the starting value. A Custom summary with no tag or an unrecognised tag, and
            ' any kind not listed below, keeps the plain sum sign.
            Dim content As String = "Σ"
            Select Case data.Item.SummaryType
                Case DevExpress.Data.SummaryItemType.Custom
                    If data.Item.Tag IsNot Nothing Then
                        ' "Selected" gives "Σs" and "All" gives "Σt", while "Info" clears the
                        ' label entirely.
                        Select Case data.Item.Tag.ToString
                            Case "Selected"
                                content = content & "s"
                            Case "All"
                                content = content & "t"
                            Case "Info"
                                content = ""
                        End Select
                    End If

                Case DevExpress.Data.SummaryItemType.Average
                    content = "Ø"

                Case DevExpress.Data.SummaryItemType.Count
                    content = "#"

                Case DevExpress.Data.SummaryItemType.Max
                    content = "Max"

                Case DevExpress.Data.SummaryItemType.Min
                    content = "Min"

                Case DevExpress.Data.SummaryItemType.None
                    content = ""

                Case DevExpress.Data.SummaryItemType.Sum
                    content = "Σ"

            End Select

            ' An empty label stays empty, so "Info" and None show nothing. Otherwise Average, for
            ' example, becomes "Ø" followed by two spaces.
            If Not String.IsNullOrEmpty(content) Then
                content = content & "  "
            End If

            Return content
        End Function

        Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As Type, ByVal parameter As Object,
                                    ByVal culture As CultureInfo) As Object() Implements IMultiValueConverter.ConvertBack

            Throw New System.NotImplementedException()
        End Function
    End Class
End Namespace
