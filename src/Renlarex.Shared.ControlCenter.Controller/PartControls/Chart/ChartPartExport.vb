' Exports a chart part's data to print and CSV outputs. GetData fetches all rows for the chart
' from the core with paging disabled. The result is cached in _data, so GetExportMetadata and
' PrepareExportData share one fetch whichever of them runs first. GetExportMetadata turns the
' chart's fields into column definitions and takes series titles from the first data row.
' PrepareExportData wraps each cell in a DataObject and keeps only columns that belong to a chart
' field, while PrepareCsvData fetches anew and keeps every column.
Imports System.ComponentModel
Imports System.Data
Imports System.Globalization
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Core
Imports Renlarex.Shared.ControlCenter.Export
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.Chart
    Public Class ChartPartExport
        Inherits PartExport
        ''' <summary>
        ''' Cached query result, filled on first use by GetExportMetadata or PrepareExportData and
        ''' then reused by both; PrepareCsvData does not read it.
        ''' </summary>
        Private _data As DataTable = Nothing

        ''' <summary>
        ''' Initialisiert eine neue Instanz der <see cref="ChartPartExport" />-Klasse.
        ''' </summary>
        ''' <param name="presenter">The presenter of the part which calls the export.</param>
        ''' <param name="partName">The key of the part</param>
        ''' <param name="partId">The id of the part</param>
        ''' <param name="exportMode">The export mode</param>
        ''' <param name="pageNumberFormat">The format of the page numbers</param>
        ''' <param name="title">The title of the export</param>
        ''' <param name="imagePath">The path of the image</param>
        ''' <param name="parent">The parent control</param>
        ''' <param name="partServiceId">The service id of the part for which the export is called.</param>
        Public Sub New(presenter As IPartControl, partName As String, partId As String, exportMode As Short, pageNumberFormat As Short, title As String, imagePath As String, parent As System.Windows.UIElement, partServiceId As Guid)
            MyBase.New(presenter, partName, partId, exportMode, pageNumberFormat, title, imagePath, parent, partServiceId)
        End Sub

        ''' <summary>
        ''' Gets informations (metadata) for the specific export and returns it.
        ''' </summary>
        ''' <returns>The metadata as ColumnDefinitions object</returns>
        Protected Overrides Function GetExportMetadata(forCsv As Boolean) As ColumnDefinitions

            ' Without metadata no columns can be built, and the caller receives Nothing.
            If _metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Return Nothing
            End If
            If _data Is Nothing Then
                _data = GetData()
            End If
            ' Neuen ColumnDefinitionGroup erzeugen
            Dim _chart As ChartPart = CType(_metadata, Renlarex.Shared.RealTimeData.Common.ChartPart)
            Dim _columns As New ColumnDefinitions
            Dim valueNumber As Integer
            Dim index As Integer = 0
            ' Columns are emitted in ascending field Position, whatever the order of the fields
            ' collection.
            For Each field In _chart.Fields.OrderBy(Function(f) f.Position)

                Dim columnDefinition As New ColumnDefinition()

                index = index + 1
                Dim fieldTitle As String = field.Title
                valueNumber = field.ValueNumber
                ' A series column takes its title from the data: the first row's value in the
                ' SerieTitle field with the same ValueNumber, or, failing that, in the
                ' TrafficLightValue field with that ValueNumber. For example, a Serie field with
                ' ValueNumber 2 and a SerieTitle field T2 with ValueNumber 2 gets row 0's T2 value
                ' as its title. An empty table or a DBNull value keeps field.Title.
                If field.Type = Enumerations.ChartFieldType.Serie Then
                    Dim titleFild = _chart.Fields.Where(Function(p) p.Type = Enumerations.ChartFieldType.SerieTitle AndAlso p.ValueNumber = valueNumber).FirstOrDefault
                    If titleFild IsNot Nothing Then
                        If _data IsNot Nothing AndAlso _data.Rows.Count > 0 Then
                            Dim resultValue = _data.Rows(0)(titleFild.Name)
                            If Not TypeOf (resultValue) Is DBNull Then
                                fieldTitle = ReplaceTitlePlaceholders(CType(resultValue, String))
                            End If
                        End If
                    Else
                        Dim trafficLightField = _chart.Fields.Where(Function(p) p.Type = Enumerations.ChartFieldType.TrafficLightValue AndAlso p.ValueNumber = valueNumber).FirstOrDefault
                        If trafficLightField IsNot Nothing Then
                            If _data IsNot Nothing AndAlso _data.Rows.Count > 0 Then
                                Dim resultValue = _data.Rows(0)(trafficLightField.Name)
                                If Not TypeOf (resultValue) Is DBNull Then
                                    fieldTitle = ReplaceTitlePlaceholders(CType(resultValue, String))
                                End If
                            End If
                        End If
                    End If
                End If

                With columnDefinition
                    .Name = field.Name
                    .Title = fieldTitle
                    ' Only CSV exports ask GetColumnType for the field's type; every other export
                    ' types the column as Integer.
                    .Type = If(forCsv, GetColumnType(field, forCsv), Export.ColumnType.Integer)
                    .IsVisible = field.Visibility = Enumerations.Visibility.Visible
                    ' Series columns are left aligned, and all other field types are right
                    ' aligned.
                    .Alignment = If(field.Type = Enumerations.ChartFieldType.Serie, Enumerations.Alignment.Left, Enumerations.Alignment.Right)
                    If field.IsFilterActive Then
                        .FilterComprehensive = GeneratePrintFilterDefinition(field)
                    End If
                    If field.AdHocFilter IsNot Nothing Then
                        .FilterAdHoc = GeneratePrintFilterDefinition(field, field.AdHocFilter)
                    End If
                    If _chart.DataSource IsNot Nothing Then
                        ' Only the field named as the data source's sort field is marked sorted,
                        ' but every column receives the data source's sort direction.
                        .IsSorted = String.Equals(_chart.DataSource.SortFieldName, field.Name)
                        .SortDirection = If(_chart.DataSource.SortDesc, ListSortDirection.Descending, ListSortDirection.Ascending)
                    End If
                    ' Arrow traffic lights are reported to the export as the plain Light type, and
                    ' other types pass through unchanged.
                    If field.TrafficLight = Enumerations.TrafficLightType.ArrowDown OrElse field.TrafficLight = Enumerations.TrafficLightType.ArrowUp Then
                        .TrafficLight = Enumerations.TrafficLightType.Light
                    Else
                        .TrafficLight = field.TrafficLight
                    End If
                    .Width = CDbl(field.Width)
                End With
                _columns.Add(columnDefinition)
            Next
            Return _columns
        End Function

        ''' <summary>
        ''' Prepares the data for print of table and totals.
        ''' </summary>
        ''' <param name="resultData">Returns the prepared data for print.</param>
        ''' <param name="resultTotals">Returns the prepared data for print of totals.</param>
        ''' <param name="showTotalLine">Returns whether a total line is printed.</param>
        Protected Overrides Sub PrepareExportData(ByRef resultData As DataTable, ByRef resultTotals As DataTable, ByRef showTotalLine As Boolean)
            ' The outputs are reset first, so an early return for missing metadata leaves
            ' resultData and resultTotals Nothing. On the normal path resultTotals stays an empty
            ' table and showTotalLine stays False. Any exception is logged, and the outputs keep
            ' whatever state they had reached.
            Try
                resultData = Nothing
                resultTotals = Nothing
                showTotalLine = False
                If _metadata Is Nothing Then
                    TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                    Return
                End If
                resultData = New DataTable With {.Locale = CultureInfo.CurrentCulture}
                resultTotals = New DataTable With {.Locale = CultureInfo.CurrentCulture}
                Dim _chart As ChartPart = CType(_metadata, Renlarex.Shared.RealTimeData.Common.ChartPart)
                If _data Is Nothing Then
                    _data = GetData()
                End If
                If _data Is Nothing Then
                    TraceLog.Logger.Error("Es konnten keine Daten ermittelt werden.")
                    Return
                End If
                ' Only data columns whose name matches a chart field become print columns, each
                ' typed DataObject to hold the wrapped cell values.
                For Each column As DataColumn In _data.Columns
                    Dim field As ChartPartField = _chart.Fields.TryGetItem(column.ColumnName)
                    If field IsNot Nothing Then
                        resultData.Columns.Add(column.ColumnName, GetType(DataObject))
                    End If
                Next
                For Each row As DataRow In _data.Rows
                    Dim objList = New List(Of DataObject)()
                    ' Each row copies every data column that has a print column, wrapping each value in a DataObject.
                    For Each column As DataColumn In _data.Columns
                        ' Skipping unmatched columns keeps the value array in the same order and
                        ' count as resultData's columns, which Rows.Add matches by position.
                        If Not resultData.Columns.Contains(column.ColumnName) Then Continue For
                        Dim dataObj = New DataObject()
                        dataObj.Value = row(column.ColumnName)
                        objList.Add(dataObj)
                    Next
                    ' A row with no matching columns is not added, so data without any chart-field
                    ' column yields an empty print table.
                    If objList IsNot Nothing AndAlso objList.Count > 0 Then
                        resultData.Rows.Add(objList.ToArray())
                    End If
                Next
            Catch ex As Exception
                ' Fehlerbehandlung
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Prepares the data for an export to the CSV format.
        ''' </summary>
        ''' <returns>Returns the prepared data.</returns>
        Protected Overrides Function PrepareCsvData() As DataTable
            ' The table is created before the Try, so it is still returned, possibly partly
            ' filled, when an exception is logged.
            Dim resultData As New DataTable With {.Locale = CultureInfo.CurrentCulture}
            Try
                If _metadata Is Nothing Then
                    TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                    Return Nothing
                End If
                ' Unlike the print path, this always fetches into a local table and ignores the
                ' cached _data.
                Dim _data As DataTable = GetData()
                If _data Is Nothing Then
                    TraceLog.Logger.Error("Es konnten keine Daten ermittelt werden.")
                    ' Missing data gives an empty table, whereas missing metadata gives Nothing.
                    Return resultData
                End If
                ' Every data column is exported, including those without a matching chart field.
                For Each column As DataColumn In _data.Columns
                    resultData.Columns.Add(column.ColumnName, GetType(DataObject))
                Next
                For Each row As DataRow In _data.Rows
                    Dim objList = New List(Of DataObject)()
                    For Each column As DataColumn In _data.Columns
                        Dim dataObj = New DataObject()
                        dataObj.Value = row(column.ColumnName)
                        objList.Add(dataObj)
                    Next
                    If objList IsNot Nothing AndAlso objList.Count > 0 Then
                        resultData.Rows.Add(objList.ToArray())
                    End If
                Next
            Catch ex As Exception
                ' Fehlerbehandlung
                TraceLog.Logger.LogError(ex)
            End Try
            Return resultData
        End Function

        ''' <summary>
        ''' Gets part data
        ''' </summary>
        ''' <returns>Datatable</returns>
        Private Function GetData() As DataTable
            ' Setting PageSize to -1 on the shared host AppInfo requests all records, and this
            ' setting stays on the host after the export.
            Dim _chart As ChartPart = CType(_metadata, Renlarex.Shared.RealTimeData.Common.ChartPart)
            'Alle Datensätze exportieren (Daten fetchen)
            _host.AppInfo.PageSize = -1
            Dim qr As DataQueryResult = Nothing
            Dim C = CoreFactory.GetCore()
            ' The query runs only when the core is initialized; otherwise qr stays Nothing and is
            ' still handed to RowSetToChartData.
            If C.IsInitialized Then
                Dim requestParams = GetRequestParams()
                ' For this full export the request ignores the high-resources flag and uses a
                ' FetchFactor of -1.
                requestParams.IgnoreHighResourcesFlag = True
                requestParams.FetchFactor = -1
                qr = C.GetDataFromPart(_chart.KeyValue,
                                       _chart.DataSourceFullName,
                                       requestParams,
                                       _chart.NeedsSingleRefresh,
                                       _specificAppContext)
            End If

            ' Converts the query result into a DataTable shaped by the chart metadata.
            Return DataTableHelpers.RowSetToChartData(qr, _chart, True)
        End Function

        ''' <summary>
        ''' Replaces the $[Eigenwaehrung] token with _host.AppInfo.MandantWkz, so "Umsatz
        ''' $[Eigenwaehrung]" becomes "Umsatz " followed by that value. A null or empty title is
        ''' returned unchanged.
        ''' </summary>
        Private Function ReplaceTitlePlaceholders(title As String) As String
            If String.IsNullOrEmpty(title) Then Return title
            If title.Contains("$[Eigenwaehrung]") Then
                title = title.Replace("$[Eigenwaehrung]", _host.AppInfo.MandantWkz)
            End If
            Return title
        End Function

    End Class
End Namespace
