Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

''' <summary>
''' Turns the row set of a query result into the tables the chart and list parts show and export.
''' </summary>
Friend Module DataTableHelpers

    ''' <summary>
    ''' One column per chart field, in Position order, holding the raw values. With
    ''' NumberOfCategories above zero only that many rows are taken; unless the calculation mode is
    ''' NoSum, one more row sums up the rest (DataQueryResult.CalculateOthers over the serie fields),
    ''' titled TitleCategoryOthers in its category fields. chartDataExist tells whether the result
    ''' held any row; without rows the table stays empty.
    ''' </summary>
    Public Function RowSetToChartData(ByVal data As DataQueryResult, ByVal metadata As ChartPart, ByRef chartDataExist As Boolean) As DataTable
        Dim dataTable As New DataTable With {.Locale = Globalization.CultureInfo.CurrentCulture}
        Dim fields = metadata.Fields.OrderBy(Function(f) f.Position).ToList()
        For Each field In fields
            dataTable.Columns.Add(field.Name, GetType(Object))
        Next

        chartDataExist = data IsNot Nothing AndAlso data.Rows IsNot Nothing AndAlso data.Rows.Count > 0
        If Not chartDataExist Then Return dataTable

        Dim rows As IEnumerable(Of Row) = data.Rows
        Dim others As Row = Nothing
        If metadata.NumberOfCategories > 0 AndAlso data.Rows.Count > metadata.NumberOfCategories Then
            rows = data.Rows.Take(metadata.NumberOfCategories)
            If metadata.CalculationModeCategories <> CalculationModeCategoryType.NoSum Then
                others = data.CalculateOthers(metadata.NumberOfCategories, fields.Where(Function(f) f.Type = ChartFieldType.Serie).Select(Function(f) f.Name))
                ' Category fields are not summed up: they carry the title of the others row.
                If others IsNot Nothing Then
                    For Each field In fields.Where(Function(f) f.Type = ChartFieldType.Category)
                        others(field.Name) = metadata.TitleCategoryOthers
                    Next
                End If
            End If
        End If

        For Each row In If(others Is Nothing, rows, rows.Concat({others}))
            dataTable.Rows.Add(fields.Select(Function(f) If(row(f.Name), DBNull.Value)).ToArray())
        Next
        Return dataTable
    End Function

    ''' <summary>
    ''' The chart part's list: every source row with its fields formatted for display, in Position
    ''' order, and the int key column that links a row to its chart row (DBNull where the row has
    ''' no key, i.e. past NumberOfCategories).
    ''' </summary>
    Public Function RowSetToListData(ByVal data As DataQueryResult, ByVal metadata As ChartPart, ByVal columnnameInternalKey As String) As DataTable
        Dim dataTable As New DataTable With {.Locale = Globalization.CultureInfo.CurrentCulture}
        Dim fields = metadata.Fields.OrderBy(Function(f) f.Position).ToList()
        For Each field In fields
            dataTable.Columns.Add(field.Name, GetType(String))
        Next
        dataTable.Columns.Add(columnnameInternalKey, GetType(Integer))

        If data Is Nothing OrElse data.Rows Is Nothing Then Return dataTable
        For Each row As Row In data.Rows
            Dim values = fields.Select(Function(f) CObj(Utilities.Formatting.Format(row(f.Name), f.DataType, f.DecimalPlaces, True))).ToList()
            values.Add(If(row(columnnameInternalKey), DBNull.Value))
            dataTable.Rows.Add(values.ToArray())
        Next
        Return dataTable
    End Function

    ''' <summary>
    ''' The list part's rows (index 0) and its total line (index 1, at most one row), one column per
    ''' field of the list in the fields' order, each cell the list item ListPartItemFactory makes of
    ''' the value. A field's traffic light reads the companion "&lt;Name&gt;_TrafficLightValueField"
    ''' and a field with DecimalPlacesDefinedByField takes its decimal places from that field of the
    ''' row. Without a result both tables are empty.
    ''' </summary>
    Public Function RowSetToDataTables(ByVal metadata As ListPart, ByVal queryResult As DataQueryResult, ByVal presenter As IPartControl) As DataTable()
        Dim listData As New DataTable With {.Locale = Globalization.CultureInfo.CurrentCulture}
        Dim totalsData As New DataTable With {.Locale = Globalization.CultureInfo.CurrentCulture}
        For Each field As ListPartField In metadata.Fields
            listData.Columns.Add(field.Name, GetType(Object))
            totalsData.Columns.Add(field.Name, GetType(Object))
        Next

        If queryResult IsNot Nothing Then
            If queryResult.Rows IsNot Nothing Then
                For Each row As Row In queryResult.Rows
                    listData.Rows.Add(RowToListItems(metadata, row, presenter.Host))
                Next
            End If
            If queryResult.TotalLine IsNot Nothing Then
                totalsData.Rows.Add(RowToListItems(metadata, queryResult.TotalLine, presenter.Host))
            End If
        End If

        Return {listData, totalsData}
    End Function

    Private Function RowToListItems(ByVal metadata As ListPart, ByVal row As Row, ByVal host As IHost) As Object()
        Return metadata.Fields.Cast(Of ListPartField).Select(
            Function(field)
                Dim decimalPlaces As Integer = field.DecimalPlaces
                If Not String.IsNullOrEmpty(field.DecimalPlacesDefinedByField) AndAlso row(field.DecimalPlacesDefinedByField) IsNot Nothing Then
                    decimalPlaces = CInt(row(field.DecimalPlacesDefinedByField))
                End If
                Return CObj(ListPartItemFactory.CreateItem(row(field.Name), row(field.Name & MetadataConstants.TrafficLightValueFieldExtension), decimalPlaces, field, host))
            End Function).ToArray()
    End Function

End Module
