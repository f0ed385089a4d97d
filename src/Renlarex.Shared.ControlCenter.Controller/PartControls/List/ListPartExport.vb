' Turns a list part's metadata and live data into the column definitions, print tables and CSV
' table that the export base class consumes. GetData fetches every row of the part and splits it
' into a data table and a totals table; PrepareExportData and PrepareCsvData then keep only the
' visible columns, skip the "_isRowChecked" column and wrap each cell in a DataObject. For print
' output, multi-line text is split into follow-up rows that are flagged to stay with their main
' row, and traffic-light and text colours are mapped to export colours. Every entry point casts
' _metadata to ListPart, so it must be set beforehand; when it is Nothing each one logs an error
' and returns early.
Imports System.Data
Imports System.ServiceModel
Imports Renlarex.[Shared].ControlCenter.Export
Imports Renlarex.[Shared].ControlCenter.Controller.[Shared]
Imports System.Windows.Documents
Imports UIElement = System.Windows.UIElement
Imports TextAlignment = System.Windows.TextAlignment
Imports Renlarex.[Shared].ControlCenter.Controller.PartControls.List.View
Imports System.ComponentModel
Imports Renlarex.[Shared].ControlCenter.Controller.PartControls.List.Model
Imports Renlarex.[Shared].ControlCenter.Pivot
Imports Renlarex.[Shared].RealTimeData.Common

Namespace PartControls.List

    Public Class ListPartExport
        Inherits PartExport

        ''' <summary>
        '''     Initialisiert eine neue Instanz der <see cref="ListPartExport" /> Klasse.
        ''' </summary>
        ''' <param name="presenter">Der <see cref="ListPartPresenter" />.</param>
        ''' <param name="partName">Der Partname.</param>
        ''' <param name="partId">Die Part-ID.</param>
        ''' <param name="exportMode">Der Export Modus.</param>
        ''' <param name="pageNumberFormat">Das Format der Seitennummerierung.</param>
        ''' <param name="title">Der Titel.</param>
        ''' <param name="imagePath">Der Bildpfad.</param>
        ''' <param name="part">Der <see cref="UIElement" />.</param>
        ''' <param name="partServiceId">Die PartServiceId.</param>
        Public Sub New(presenter As IPartControl, partName As String,
                       partId As String, exportMode As Short, pageNumberFormat As Short, title As String, imagePath As String,
                       part As UIElement,
                       partServiceId As Guid)
            MyBase.New(presenter, partName, partId, exportMode, pageNumberFormat, title, String.Empty, part, partServiceId)
        End Sub

        ''' <summary>
        ''' Returns Nothing when no metadata is loaded. Otherwise it emits one definition per field,
        ''' ordered by Position. Hidden fields are included with IsVisible set to False, so this
        ''' list can be longer than the visible column sets built by the data methods.
        ''' </summary>
        Protected Overrides Function GetExportMetadata(forCsv As Boolean) As ColumnDefinitions
            If _metadata Is Nothing Then
                TraceLog.Logger.[Error]("Die Metadaten sind ungültig.")
                Return Nothing
            End If

            Dim metadata As ListPart = CType(_metadata, ListPart)
            Dim columnDefinitions As New ColumnDefinitions
            Dim col As ColumnDefinition

            Dim sortedFields = From f As ListPartField In metadata.Fields Order By f.Position

            Dim positionCounter = 0
            For Each field As ListPartField In sortedFields
                col = New ColumnDefinition

                positionCounter += 1

                With col
                    .Name = field.Name
                    .Title = field.Title
                    .Type = GetColumnType(field, forCsv)
                    .IsVisible = (field.Visibility = Enumerations.Visibility.Visible)
                    ' Only None maps to Left and only Right maps to Right; every other alignment
                    ' value ends up as Justify.
                    .Alignment =
                        If(field.Alignment = Enumerations.Alignment.None, TextAlignment.Left,
                           If(field.Alignment = Enumerations.Alignment.Right, TextAlignment.Right, TextAlignment.Justify))

                    ' The comprehensive filter is exported only while the field's filter is
                    ' active. The ad hoc filter below is checked on its own and is exported
                    ' whenever one exists.
                    If field.IsFilterActive Then
                        .FilterComprehensive = GeneratePrintFilterDefinition(field)
                    End If
                    If field.AdHocFilter IsNot Nothing Then
                        .FilterAdHoc = GeneratePrintFilterDefinition(field, field.AdHocFilter)
                    End If

                    ' Every column receives the data source's sort direction. IsSorted is True
                    ' only for the field whose name equals SortFieldName exactly, using a
                    ' case-sensitive ordinal comparison.
                    If metadata.DataSource IsNot Nothing Then
                        .IsSorted = String.Equals(metadata.DataSource.SortFieldName, field.Name)
                        .SortDirection = If(metadata.DataSource.SortDesc, ListSortDirection.Descending, ListSortDirection.Ascending)
                    End If

                    ' Lamp and LampList both collapse to the single export traffic-light type. Any
                    ' other value is assigned across unchanged from the field's own enum.
                    If (field.TrafficLight = Enumerations.TrafficLightType.LampList OrElse field.TrafficLight = Enumerations.TrafficLightType.Lamp) Then
                        .TrafficLight = Export.TrafficLightType.TrafficLight
                    Else
                        .TrafficLight = field.TrafficLight
                    End If

                    .Width = field.Width
                End With

                columnDefinitions.Add(col)
            Next

            Return columnDefinitions
        End Function

        ''' <summary>
        '''     Konvertiert die geladenen Daten in das weitere Format.
        ''' </summary>
        ''' <param name="resultData">Die konvertierten Daten (Typ ListPartItem).</param>
        ''' <param name="resultTotals">Die konvertierte Summenzeile (Typ ListPartItem).</param>
        ''' <param name="showTotalLine">Flag, ob die Summenzeile ausgegeben werden soll.</param>
        ''' <remarks>Sofern die Summenzeile aufgrund der Gruppierungseinstellungen ausgeblendet ist, werden keinen Summendaten ermittelt.</remarks>
        Protected Overrides Sub PrepareExportData(ByRef resultData As DataTable, ByRef resultTotals As DataTable, ByRef showTotalLine As Boolean)
            ' The outputs are reset first, so an early return leaves the caller with Nothing
            ' tables and no total line.
            resultData = Nothing
            resultTotals = Nothing
            showTotalLine = False

            If _metadata Is Nothing Then
                TraceLog.Logger.[Error]("Die Metadaten sind ungültig.")
                Return
            End If

            resultData = New DataTable With {.Locale = Globalization.CultureInfo.CurrentCulture}
            resultTotals = New DataTable With {.Locale = Globalization.CultureInfo.CurrentCulture}

            Dim metadata As ListPart = CType(_metadata, ListPart)
            Dim data As DataTable = Nothing
            Dim dataTotals As DataTable = Nothing
            ' GetData also sets showTotalLine, from the part's HasTotalLine setting.
            GetData(data, dataTotals, showTotalLine)
            If data Is Nothing Then
                TraceLog.Logger.[Error]("Es konnten keine Daten ermittelt werden.")
                Return
            End If

            ' Both result tables get the same schema: one DataObject column per visible source
            ' column, in source order. This lets the totals row line up with the data rows.
            For Each col As DataColumn In data.Columns
                If col.ColumnName = "_isRowChecked" Then
                    'Spalte muss nicht ausgegeben werden
                ElseIf metadata.Fields.GetItemEx(col.ColumnName).Visibility = Enumerations.Visibility.Visible Then
                    resultData.Columns.Add(col.ColumnName, GetType(DataObject))
                    resultTotals.Columns.Add(col.ColumnName, GetType(DataObject))
                End If
            Next

            'Gesamtdaten befüllen
            For Each dr As DataRow In data.Rows
                ' Holds one DataObject per visible column, in the same order as the schema built
                ' above. That order is what makes ToArray() match the table's columns.
                Dim result As New List(Of DataObject)

                ' Zähler, wie viele Extrazeilen die einzelnen Spalten benötigen
                Dim extraLinesCount As Integer = 0
                ' Maps a column name to all of that cell's lines, including the first. It is
                ' filled only for cells whose text contains a line break, and it is rebuilt for
                ' every source row.
                Dim colExtraLines As New Dictionary(Of String, String())

                For Each col As DataColumn In data.Columns
                    If col.ColumnName = "_isRowChecked" Then
                        'Spalte muss nicht ausgegeben werden
                    ElseIf metadata.Fields.GetItemEx(col.ColumnName).Visibility = Enumerations.Visibility.Visible Then
                        Dim rowData As Object = dr(col.ColumnName)

                        Dim cellData As New DataObject
                        ' Traffic-light cells keep their value and get an export colour. A colour
                        ' other than red, yellow or green leaves the DataObject's default Color in
                        ' place.
                        If TypeOf rowData Is ListPartTrafficLightItem Then
                            Dim listTl = CType(rowData, ListPartTrafficLightItem)
                            cellData.Value = listTl.Value

                            If (listTl.TrafficLightColor = TrafficLightColors.Red) Then
                                cellData.Color = TrafficLightColor.Red
                            ElseIf (listTl.TrafficLightColor = TrafficLightColors.Yellow) Then
                                cellData.Color = TrafficLightColor.Yellow
                            ElseIf (listTl.TrafficLightColor = TrafficLightColors.Green) Then
                                cellData.Color = TrafficLightColor.Green
                            End If

                        ElseIf TypeOf rowData Is ListPartImageItem Then
                            Dim listImg = CType(rowData, ListPartImageItem)
                            If listImg.Image IsNot Nothing Then
                                cellData.Value = listImg.Image.UriSource.AbsoluteUri
                            Else
                                cellData.Value = String.Empty
                            End If
                        ElseIf TypeOf rowData Is ListPartTextItem Then
                            Dim listTxt = CType(rowData, ListPartTextItem)

                            SplitExtraLineCount(col.ColumnName, listTxt.Value, extraLinesCount, cellData, colExtraLines)

                            If listTxt.Color.Equals(TrafficLightHelper.RedColor) Then
                                cellData.Color = TrafficLightColor.Red
                            ElseIf listTxt.Color.Equals(TrafficLightHelper.YellowColor) Then
                                cellData.Color = TrafficLightColor.Yellow
                            ElseIf listTxt.Color.Equals(TrafficLightHelper.GreenColor) Then
                                cellData.Color = TrafficLightColor.Green
                            End If
                        Else
                            ' Any other cell type is read through IListPartItem. Its text is split
                            ' exactly like a text item, but no colour is applied.
                            SplitExtraLineCount(col.ColumnName, CType(rowData, IListPartItem).Value, extraLinesCount, cellData, colExtraLines)
                        End If

                        result.Add(cellData)
                    End If
                Next

                ' A row is written only if at least one column is visible. Its continuation rows
                ' are appended directly after it.
                If result.Count > 0 Then
                    resultData.Rows.Add(result.ToArray())

                    ' When any column has further lines, every cell of the main row is marked to
                    ' stay with the next row. This keeps pagination from separating the row from
                    ' its continuation rows.
                    If extraLinesCount > 0 Then
                        For Each data1 As DataObject In result
                            data1.KeepTogetherWithNextLine = True
                        Next
                    End If

                    ' Safe to call with zero extra lines, because the loop inside then runs no
                    ' iterations.
                    AddExtraLines(extraLinesCount, metadata, colExtraLines, data, resultData)
                End If
            Next

            ' Only the first row of the totals table is exported.
            If dataTotals.Rows.Count >= 1 Then
                Dim dr As DataRow = dataTotals.Rows(0)
                Dim result As New List(Of DataObject)

                For Each col As DataColumn In dataTotals.Columns
                    If col.ColumnName = "_isRowChecked" Then
                        'Spalte muss nicht ausgegeben werden
                    ElseIf metadata.Fields.GetItemEx(col.ColumnName).Visibility = Enumerations.Visibility.Visible Then
                        Dim rowData As Object = dr(col.ColumnName)

                        Dim cellData As New DataObject
                        'Der aktuelle Algorithmus ermittelt nur die normalen Felder,
                        ' d.h. nicht die Bilder und keine Trafficlights.
                        cellData.Value = (CType(rowData, IListPartItem)).Value

                        result.Add(cellData)
                    End If
                Next

                If result.Count > 0 Then
                    resultTotals.Rows.Add(result.ToArray())
                End If
            End If
        End Sub

        ''' <summary>
        ''' Writes the first line of the text into cellData and records the rest for AddExtraLines.
        ''' Example: "A", "B" and "C" joined by Environment.NewLine gives three lines; the cell gets
        ''' "A", all three lines are stored under colName, and extraLineCountMax becomes 2 if it was
        ''' lower. Text with no line break is used as is and not stored, and Nothing becomes "".
        ''' </summary>
        Private Sub SplitExtraLineCount(colName As String, text As String, ByRef extraLineCountMax As Integer,
                                        ByRef cellData As DataObject, ByRef colExtraLines As Dictionary(Of String, String()))
            Dim firstLine As String

            If text Is Nothing Then
                firstLine = ""
            ElseIf text.IndexOf(System.Environment.NewLine, StringComparison.Ordinal) = -1 Then
                firstLine = text
            Else
                Dim lines As String() = Split(text, System.Environment.NewLine)
                firstLine = lines.First()

                ' extraLineCountMax is shared by all columns of the row and ends up as the largest
                ' number of follow-up lines found in any one cell.
                If lines.Count - 1 > extraLineCountMax Then
                    extraLineCountMax = lines.Count - 1
                End If

                ' Add would throw on a repeated key, but each column name occurs once per row and
                ' the dictionary is new for every row.
                colExtraLines.Add(colName, lines)
            End If

            cellData.Value = firstLine
        End Sub

        ''' <summary>
        ''' Appends extraLineCountMax continuation rows below the current data row. Row j takes
        ''' index j of each column's stored lines, because index 0 was already written into the main
        ''' row. Example: column A has three lines, B has two, and the max is 2. Row 1 holds A[1]
        ''' and B[1]; row 2 holds A[2] and an empty B.
        ''' </summary>
        Private Sub AddExtraLines(extraLineCountMax As Integer, metadata As ListPart,
                                  colExtraLines As Dictionary(Of String, String()), data As DataTable, ByRef resultData As DataTable)
            For j As Integer = 1 To extraLineCountMax
                Dim result As New List(Of DataObject)
                For Each col As DataColumn In data.Columns
                    If col.ColumnName = "_isRowChecked" Then
                        'Spalte muss nicht ausgegeben werden
                    ElseIf metadata.Fields.GetItemEx(col.ColumnName).Visibility = Enumerations.Visibility.Visible Then
                        ' Cells start empty and are flagged as line breaks. Every continuation row
                        ' except the last is kept together with the next one, so the main row and
                        ' all its continuation rows form one unbroken block.
                        Dim cellData As New DataObject With {
                                       .Value = "",
                                       .IsLineBreak = True,
                                       .KeepTogetherWithNextLine = j < extraLineCountMax
                                   }

                        If colExtraLines.ContainsKey(col.ColumnName) Then
                            Dim colLines As String() = colExtraLines(col.ColumnName)
                            ' Columns with fewer lines than j, or with no stored lines at all,
                            ' keep the empty value.
                            If colLines.Count > j Then
                                cellData.Value = colLines(j)
                            End If
                        End If

                        result.Add(cellData)
                    End If
                Next

                resultData.Rows.Add(result.ToArray())
            Next
        End Sub

        ''' <summary>
        '''     Aufbereiten der Daten zum Exportieren in CSV Tabelle
        ''' </summary>
        ''' <returns>Die Datentabelle im CSV Format</returns>
        Protected Overrides Function PrepareCsvData() As DataTable
            ' Builds a flat table for CSV export. It carries no totals, no line splitting and no
            ' colours, and each cell holds the item's Value unchanged.
            If _metadata Is Nothing Then
                TraceLog.Logger.[Error]("Die Metadaten sind ungültig.")
                Return Nothing
            End If

            Dim metadata As ListPart = CType(_metadata, ListPart)
            Dim resultData As New DataTable With {.Locale = Globalization.CultureInfo.CurrentCulture}

            Dim data As DataTable = Nothing
            ' The totals table and the total-line flag are not needed here, so Nothing is passed
            ' for those ByRef arguments and their results are discarded.
            GetData(data, Nothing, Nothing)
            If data Is Nothing Then
                TraceLog.Logger.[Error]("Es konnten keine Daten ermittelt werden.")
                ' Unlike a missing-metadata error, which returns Nothing, a failed data fetch
                ' returns an empty table with no columns.
                Return resultData
            End If

            For Each col As DataColumn In data.Columns
                If col.ColumnName = "_isRowChecked" Then
                    'Spalte muss nicht ausgegeben werden
                ElseIf metadata.Fields.GetItemEx(col.ColumnName).Visibility = Enumerations.Visibility.Visible Then
                    resultData.Columns.Add(col.ColumnName, GetType(DataObject))
                End If
            Next

            For Each dr As DataRow In data.Rows
                Dim result As New List(Of DataObject)
                For Each col As DataColumn In data.Columns
                    If col.ColumnName = "_isRowChecked" Then
                        'Spalte muss nicht ausgegeben werden
                    ElseIf metadata.Fields.GetItemEx(col.ColumnName).Visibility = Enumerations.Visibility.Visible Then
                        Dim cellData As New DataObject
                        ' Every visible cell is cast to IListPartItem. Traffic-light and image
                        ' items are therefore exported by their Value, with no colour or image
                        ' URI.
                        cellData.Value = CType(dr(col.ColumnName), IListPartItem).Value
                        result.Add(cellData)
                    End If
                Next

                If result.Count > 0 Then
                    resultData.Rows.Add(result.ToArray())
                End If
            Next

            Return resultData
        End Function

        ''' <summary>
        ''' Fetches the part's complete data set and converts it into two tables: index 0 holds the
        ''' list rows and index 1 holds the totals.
        ''' </summary>
        Private Sub GetData(ByRef listData As DataTable, ByRef totalsData As DataTable, ByRef showTotalLine As Boolean)
            Dim metadata As ListPart = CType(_metadata, ListPart)
            Dim core As IRealTimeDataCore = CoreFactory.GetCore()

            Dim queryResult As DataQueryResult = Nothing
            ' This changes the host's shared AppInfo.PageSize, and the value is left as set after
            ' the export finishes.
            _host.AppInfo.PageSize = -1

            If core.IsInitialized Then
                Dim parameters As AppConfigRequest = GetRequestParams()
                parameters.IgnoreHighResourcesFlag = True
                parameters.FetchFactor = -1
                Dim result As DataQueryResult
                ' Data that is already present on the request is used as is; only when none is
                ' present is the core asked for the part's data.
                If parameters.FilteredData Is Nothing Then
                    result =
                        core.GetDataFromPart(metadata.KeyValue, metadata.DataSourceFullName, parameters,
                                             metadata.NeedsSingleRefresh,
                                             _specificAppContext)
                Else
                    result = parameters.FilteredData
                End If

                ' showTotalLine is assigned only when the core is initialized; otherwise it keeps
                ' the value the caller passed in.
                showTotalLine = metadata.HasTotalLine

                ' A result that carries an error message or has no rows is discarded, leaving
                ' queryResult as Nothing. The conversion below is still called in that case.
                If String.IsNullOrEmpty(result.ErrorMessage) AndAlso result.Rows IsNot Nothing Then
                    queryResult = result
                End If
            End If

            Dim dataList = DataTableHelpers.RowSetToDataTables(metadata, queryResult, _presenter)
            listData = dataList(0)
            totalsData = dataList(1)
        End Sub

    End Class

End Namespace
