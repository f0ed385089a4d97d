' Shows query results in a pivot grid with a chart, and prints or exports them. Initialize builds
' a view model for the part, trims the cell context menu, and turns the rows into a DataTable on a
' BackgroundWorker. When that finishes, the grid's fields are added and placed by the part's
' metadata, the data is bound asynchronously, and rows are collapsed. The export menu items only
' raise GetExportFilePath; the actual export begins when the host calls ExportToCsv, ExportToXlsx
' or ExportToPdf, which run on a separate STA thread and report back through ExportCompleted on
' the UI thread. ApplyTypeAndSubTypeAndPosition and ApplyGridColumnWidth copy the user's current
' grid layout back into the metadata and set HasChanges.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Data
Imports System.Windows.Media
Imports System.Windows.Media.Imaging

Imports DevExpress.Xpf.Charts
Imports DevExpress.Xpf.LayoutControl
Imports DevExpress.Xpf.PivotGrid
Imports DevExpress.Xpf.PivotGrid.Printing
Imports DevExpress.Xpf.Printing
Imports DevExpress.XtraPrinting

Imports Renlarex.Shared.ControlCenter.Pivot.PivotDataTableHelper
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace View
    Partial Public Class PivotGridPartView

#Region "Fields"

        ''' <summary>
        ''' Last nonzero chart row height, saved by SwitchView so the chart can be restored after it
        ''' has been collapsed to height 0.
        ''' </summary>
        Private _lastChartHeight As GridLength
        ''' <summary>
        ''' Holds the query result only from Initialize until the conversion worker completes; it is
        ''' cleared there and on unload.
        ''' </summary>
        Private _data As DataQueryResult
        ''' <summary>
        ''' Picks which toolbar customization resource SetPrintPreviewActions copies into print
        ''' previews.
        ''' </summary>
        Private _isSOOE As Boolean
        ''' <summary>
        ''' Only the XLSX and PDF exports store their thread here, so starting another export or
        ''' unloading the control can abort a running one; ExportToCsv uses a local variable of the
        ''' same name.
        ''' </summary>
        Private exportThread As Thread
        ''' <summary>
        ''' Field name to PivotPartField tag, filled by RemoveTagsFromFields while the tags are
        ''' detached for layout serialization and read back by AddTagsToFields.
        ''' </summary>
        Private _tagsInFields As New SortedList(Of String, PivotPartField)

#End Region



#Region "Events"

        ''' <summary>
        ''' Raised by the export menu handlers with "csv", "xlsx" or "pdf"; nothing is written until
        ''' one of the public ExportTo methods is called with a path.
        ''' </summary>
        Public Event GetExportFilePath(ByVal fileType As String)
        ''' <summary>
        ''' Always raised on the UI thread through Dispatcher.Invoke; fileName is empty when the
        ''' export failed, and errorMessage is empty unless the export path sets one in its catch.
        ''' </summary>
        Public Event ExportCompleted(ByVal fileName As String, ByVal errorMessage As String)
        ''' <summary>
        ''' Shown with an empty message at the start of Initialize and hidden in
        ''' SetPivotFields_Completed once the fields are placed, before the data is bound.
        ''' </summary>
        Public Event ShowWaitGraphic(ByVal message As String)
        Public Event HideWaitGraphic()
        ''' <summary>
        ''' Raised by the selection form context menu item through SelectionFormItemClick.
        ''' </summary>
        Public Event OpenSelectionForm()

#End Region



#Region "Properties"

        ''' <summary>
        ''' Stored as the DataContext, so XAML bindings and this code use the same instance; the
        ''' getter returns Nothing until a view model is assigned.
        ''' </summary>
        Public Property ViewModel As PivotGridPartViewModel
            Get
                Return CType(Me.DataContext, PivotGridPartViewModel)
            End Get
            Set(value As PivotGridPartViewModel)
                Me.DataContext = value
            End Set
        End Property

#End Region



#Region "Methods"

        ''' <summary>
        ''' On unload, drops any pending query data and aborts a running XLSX or PDF export thread.
        ''' </summary>
        Private Sub UserControl_Unloaded_1(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
            Me._data = Nothing
            If Not Me.exportThread Is Nothing AndAlso Me.exportThread.IsAlive Then
                Me.exportThread.Abort()
                Me.exportThread = Nothing
            End If
        End Sub

        'Initialisierung mit Übergabe der Schnittstelle
        Public Sub Initialize(ByVal part As PivotPart, ByVal data As DataQueryResult, ByVal licenseAvailable As Boolean, ByVal currentMandantId As String, ByVal currentUser As String, ByVal displayName As String, ByVal currentMandantBez As String, ByVal secDatenexport As Boolean, ByVal isSOOE As Boolean)
            Try
                ' A new view model is created for each part; the completion handlers check
                ' ViewModel before using it.
                Me.ViewModel = New PivotGridPartViewModel(part)
                'ViewModel aufbauen - Generierung eines neuen ViewModels je geladenem Part.
                Me.ViewModel.Mandant = My.Resources.Resources.User & " '" & IIf(displayName = "", currentUser, displayName) & "', " & My.Resources.Resources.Mandant & " " & currentMandantId & " (" & currentMandantBez & ")"   'Überschrift mit Username und (Mandant Bez einfügen)

                ' Without a license, the entries at index 2 and then 1 are removed. Removing the
                ' higher index first keeps index 1 pointing at the intended item: [0,1,2] becomes
                ' [0,1] and then [0].
                If Not licenseAvailable Then
                    CType(Me.PivotGridControl.CellMenuCustomizations, Collections.ObjectModel.Collection(Of DevExpress.Xpf.Bars.IBarManagerControllerAction)).RemoveAt(2)    'Ctxt-Items 'DataSet' und 'Content' nur wenn Lizenz verfügbar
                    CType(Me.PivotGridControl.CellMenuCustomizations, Collections.ObjectModel.Collection(Of DevExpress.Xpf.Bars.IBarManagerControllerAction)).RemoveAt(1)
                End If

                ' When the part has named parameters but neither selection form key, the entry at
                ' index 0 is removed. If only one entry is left, as after the unlicensed removal,
                ' the menu is cleared instead. Example: licensed with 3 entries leaves 2;
                ' unlicensed leaves none. With no named parameters, nothing is removed.
                If Not part.NamedParameters Is Nothing AndAlso part.NamedParameters.TryGetItem("$SelectionForm") Is Nothing AndAlso part.NamedParameters.TryGetItem("$SelectionFormMethod") Is Nothing Then
                    If CType(Me.PivotGridControl.CellMenuCustomizations, Collections.ObjectModel.Collection(Of DevExpress.Xpf.Bars.IBarManagerControllerAction)).Count = 1 Then
                        CType(Me.PivotGridControl.CellMenuCustomizations, Collections.ObjectModel.Collection(Of DevExpress.Xpf.Bars.IBarManagerControllerAction)).Clear()
                    Else
                        CType(Me.PivotGridControl.CellMenuCustomizations, Collections.ObjectModel.Collection(Of DevExpress.Xpf.Bars.IBarManagerControllerAction)).RemoveAt(0)
                    End If
                End If

                RaiseEvent ShowWaitGraphic("")
                ' Async mode stays on while the data is loaded; SetDataSourceAsyncCompleted turns
                ' it off again.
                Me.PivotGridControl.UseAsyncMode = True

                Me._data = data
                Me._isSOOE = isSOOE

                ' The row-to-DataTable conversion runs off the UI thread. The argument array order
                ' (data, part) must match what ToPivotDataWorkerDoWork unpacks. RunWorkerCompleted
                ' comes back on the UI thread because RunWorkerAsync is called from it.
                Dim toPivotDataWorker As New BackgroundWorker()
                AddHandler toPivotDataWorker.DoWork, AddressOf ToPivotDataWorkerDoWork
                AddHandler toPivotDataWorker.RunWorkerCompleted, AddressOf ToPivotDataWorkerCompleted
                toPivotDataWorker.RunWorkerAsync(New Object() {Me._data, part})

                ' The chart context menu is taken from the resources only when a license is
                ' available; otherwise the chart keeps whatever menu the XAML gives it.
                If licenseAvailable Then
                    Me.PivotChartControl.ContextMenu = CType(Me.FindResource("ChartContextMenu"), ContextMenu)
                End If
            Catch ex As Exception
                ' Errors are logged and swallowed, so the caller gets no failure signal, and the
                ' wait graphic raised above may stay visible.
                TraceLog.LogError(ex)
            End Try
        End Sub
        ''' <summary>
        ''' Toggles the chart row between hidden (height 0) and its last visible height.
        ''' </summary>
        Public Sub SwitchView()
            If Not Me.ViewModel Is Nothing Then
                ' The current height is saved only when it is nonzero, so hiding the chart never
                ' overwrites the height that will be restored.
                If Not chartRow Is Nothing Then
                    If chartRow.Height.Value <> 0 Then
                        Me._lastChartHeight = chartRow.Height
                    End If
                End If
                ' Example: with the chart at 200, the height 200 is saved and the row is set to 0;
                ' on the next call the row is 0, nothing is saved, and 200 is restored.
                Me.ViewModel.ChartRowHeight = If(Me.ViewModel.ChartRowHeight.Value = 0, Me._lastChartHeight, New GridLength(0))
            End If
        End Sub

        Public Sub SelectionFormItemClick(ByVal sender As Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
            RaiseEvent OpenSelectionForm()
        End Sub

        Private Sub PrintItemClick(ByVal sender As Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
            Me.ShowPrintPreviewDialog()
        End Sub

        Private Sub ExportCsvMenuItemItemClick(ByVal sender As Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
            Me.RetrieveExportFileName("csv")
        End Sub

        Private Sub ExportXlsxItemItemClick(ByVal sender As Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
            Me.RetrieveExportFileName("xlsx")
        End Sub

        Private Sub ExportPdfItemItemClick(ByVal sender As Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
            Me.RetrieveExportFileName("pdf")
        End Sub

        ''' <summary>
        ''' Runs on the worker thread. On any exception the result is Nothing, so the completion
        ''' handlers receive a Nothing DataTable.
        ''' </summary>
        Private Sub ToPivotDataWorkerDoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
            Try
                Dim param As Object() = CType(e.Argument, Object())
                e.Result = PivotDataTableHelper.RowSetToPivotData(CType(param(0), DataQueryResult), CType(param(1), PivotPart))
            Catch ex As Exception
                e.Result = Nothing
                TraceLog.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Handles the initial load only: it releases the raw query data, stores the DataTable,
        ''' adds the view model's fields inside one BeginUpdate/EndUpdate pair so the grid refreshes
        ''' once, and then places the fields and binds the data.
        ''' </summary>
        Private Sub ToPivotDataWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
            Try
                Me._data = Nothing
                If Not Me.ViewModel Is Nothing Then
                    Me.ViewModel.PivotData = CType(e.Result, DataTable)
                    PivotGridControl.BeginUpdate()
                    Me.ViewModel.UpdatePivotFields()
                    ' Fields is cast to the concrete collection type to reach AddRange; the fields
                    ' are appended, so this path expects a grid that has no fields yet.
                    CType(PivotGridControl.Fields, DevExpress.Xpf.PivotGrid.Internal.PivotChildCollection(Of PivotGridField)).AddRange(Me.ViewModel.PivotFields)
                    PivotGridControl.EndUpdate()
                    ' Called directly rather than as an async callback; the argument is not read.
                    SetPivotFields_Completed(Nothing)

                End If
            Catch ex As Exception
                TraceLog.LogError(ex)
            End Try
        End Sub
        ''' <summary>
        ''' Enables the runtime summary-type menu on data-area fields, then positions the fields of
        ''' each area by their metadata before binding the data.
        ''' </summary>
        Private Sub SetPivotFields_Completed(ByVal e As AsyncOperationResult)
            Try
                Me.PivotGridControl.BeginUpdate()

                ' This matches the rule in PivotGridControl_FieldVisibleChanged: only data-area
                ' fields get the summary-type menu.
                For Each pivotField As PivotGridField In CType(PivotGridControl.Fields, Collections.ObjectModel.Collection(Of PivotGridField))
                    If pivotField.Area = FieldArea.DataArea Then
                        pivotField.SetValue(HeaderMenuHelper.AllowRuntimeSummaryTypeChangingProperty, True)
                    End If
                Next

                If Not Me.ViewModel.Metadata Is Nothing AndAlso Not Me.ViewModel.Metadata.Fields Is Nothing AndAlso Not Me.PivotGridControl.Fields Is Nothing Then
                    ' ValueNumber is 1-based and AreaIndex is 0-based, and a ValueNumber of 0
                    ' leaves the field where it is. Grid fields are looked up by the metadata name
                    ' plus "Field". Example: metadata "Amount" with ValueNumber 2 sets AreaIndex 1
                    ' on the field named "AmountField". Fields are handled in ascending
                    ' ValueNumber order.
                    If Me.ViewModel.Metadata.Fields.Where(Function(f) f.Type = PivotPartFieldType.ColArea).Count > 0 Then
                        Dim fields = Me.ViewModel.Metadata.Fields.Where(Function(f) f.Type = PivotPartFieldType.ColArea)
                        Dim orderedFields = fields.OrderBy(Function(f) f.ValueNumber)
                        For Each f As PivotPartField In orderedFields
                            Dim pivotField As PivotGridField = PivotGridControl.Fields.GetFieldByName(f.Name & "Field")
                            If Not pivotField Is Nothing And f.ValueNumber <> 0 Then
                                pivotField.AreaIndex = f.ValueNumber - 1
                            End If
                        Next
                    End If
                    If Me.ViewModel.Metadata.Fields.Where(Function(f) f.Type = PivotPartFieldType.RowArea).Count > 0 Then
                        Dim fields = Me.ViewModel.Metadata.Fields.Where(Function(f) f.Type = PivotPartFieldType.RowArea)
                        Dim orderedFields = fields.OrderBy(Function(f) f.ValueNumber)
                        For Each f As PivotPartField In orderedFields
                            Dim pivotField As PivotGridField = PivotGridControl.Fields.GetFieldByName(f.Name & "Field")
                            If Not pivotField Is Nothing And f.ValueNumber <> 0 Then
                                pivotField.AreaIndex = f.ValueNumber - 1
                            End If
                        Next
                    End If
                    If Me.ViewModel.Metadata.Fields.Where(Function(f) f.Type = PivotPartFieldType.DataArea).Count > 0 Then
                        Dim fields = Me.ViewModel.Metadata.Fields.Where(Function(f) f.Type = PivotPartFieldType.DataArea)
                        Dim orderedFields = fields.OrderBy(Function(f) f.ValueNumber)
                        For Each f As PivotPartField In orderedFields
                            Dim pivotField As PivotGridField = PivotGridControl.Fields.GetFieldByName(f.Name & "Field")
                            If Not pivotField Is Nothing And f.ValueNumber <> 0 Then
                                pivotField.AreaIndex = f.ValueNumber - 1
                            End If
                        Next
                    End If
                    If Me.ViewModel.Metadata.Fields.Where(Function(f) f.Type = PivotPartFieldType.FilterArea).Count > 0 Then
                        Dim fields = Me.ViewModel.Metadata.Fields.Where(Function(f) f.Type = PivotPartFieldType.FilterArea)
                        Dim orderedFields = fields.OrderBy(Function(f) f.ValueNumber)
                        For Each f As PivotPartField In orderedFields
                            Dim pivotField As PivotGridField = PivotGridControl.Fields.GetFieldByName(f.Name & "Field")
                            If Not pivotField Is Nothing And f.ValueNumber <> 0 Then
                                pivotField.AreaIndex = f.ValueNumber - 1
                                ' Filter-area fields are placed like the others and also hidden.
                                pivotField.Visible = False
                            End If
                        Next
                    End If
                End If

                ' The wait graphic is hidden before the data binding starts, so the asynchronous
                ' load runs without it.
                RaiseEvent HideWaitGraphic()
                Me.PivotGridControl.EndUpdate()

                ' The data is bound asynchronously; work continues in SetDataSourceAsyncCompleted.
                Me.PivotGridControl.SetDataSourceAsync(Me.ViewModel.PivotData, AddressOf SetDataSourceAsyncCompleted)
            Catch ex As Exception
                TraceLog.LogError(ex)
            Finally

            End Try
        End Sub

        ''' <summary>
        ''' Runs after both the initial load and UpdatePivotDataSource. It collapses all rows inside
        ''' an update block that is closed in Finally, even if collapsing fails.
        ''' </summary>
        Private Sub SetDataSourceAsyncCompleted(ByVal result As AsyncOperationResult)
            Try
                Me.PivotGridControl.BeginUpdate()

                Me.PivotGridControl.CollapseAllRows()
            Catch ex As Exception
                TraceLog.LogError(ex)
            Finally
                Me.PivotGridControl.EndUpdate()
            End Try

            'Selection der ersten DataArea-Spalte, sofern ChartView sichtbar
            If Not Me.ViewModel Is Nothing Then
                If Me.ViewModel.ChartRowHeight.Value > 0 Then
                    ' The rectangle is (x, y, width, height): row 0 across all columns, made only
                    ' when the chart row is visible.
                    Me.PivotGridControl.Selection = New System.Drawing.Rectangle(0, 0, Me.PivotGridControl.ColumnCount, 1)
                End If
            End If
            ' From here on the grid works synchronously until an export or a data update switches
            ' async mode on again.
            Me.PivotGridControl.UseAsyncMode = False
        End Sub

        ''' <summary>
        ''' Hidden fields lose the summary-type menu; a field that becomes visible regains it only
        ''' if it is in the data area.
        ''' </summary>
        Private Sub PivotGridControl_FieldVisibleChanged(ByVal sender As Object, ByVal e As DevExpress.Xpf.PivotGrid.PivotFieldEventArgs)
            If Not e Is Nothing AndAlso Not e.Field Is Nothing Then
                If e.Field.Visible = False Then
                    e.Field.SetValue(HeaderMenuHelper.AllowRuntimeSummaryTypeChangingProperty, False)
                Else
                    If e.Field.Area = FieldArea.DataArea Then
                        e.Field.SetValue(HeaderMenuHelper.AllowRuntimeSummaryTypeChangingProperty, True)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Sets the crosshair label of each series to the series name ({S}), the argument ({A}) and
        ''' the value with two decimals ({V:N2}), e.g. "Sales Q1 1,234.50".
        ''' </summary>
        Private Sub PivotChartControl_BoundDataChanged_1(sender As Object, e As RoutedEventArgs)
            Try
                Dim chartControl1 As ChartControl = CType(sender, ChartControl)
                Dim xyDiagram2D1 As XYDiagram2D = CType(chartControl1.Diagram, XYDiagram2D)

                'CrosshairLabels Seriesname ändern
                For Each bar As BarSideBySideSeries2D In CType(xyDiagram2D1.Series, Collections.ObjectModel.Collection(Of Series))
                    bar.CrosshairLabelPattern = "{S} {A} {V:N2}"
                Next
            Catch ex As Exception
                TraceLog.LogError(ex)
            End Try
        End Sub

        'Deselect nach Collapse von einer Achse
        Private Sub PivotGridControl_FieldValueCollapsed(sender As Object, e As PivotFieldValueEventArgs)
            If Not Me.PivotGridControl Is Nothing Then
                ' An empty rectangle clears the cell selection; the two handlers below do the same
                ' after an expand or an area change.
                Me.PivotGridControl.Selection = New System.Drawing.Rectangle()
            End If
        End Sub

        'Deselect nach Expand von einer Achse
        Private Sub PivotGridControl_FieldValueExpanded(sender As Object, e As PivotFieldValueEventArgs)
            If Not Me.PivotGridControl Is Nothing Then
                Me.PivotGridControl.Selection = New System.Drawing.Rectangle()
            End If
        End Sub

        'Deselect nach FieldArea changed
        Private Sub PivotGridControl_FieldAreaChanged(sender As Object, e As PivotFieldEventArgs)
            If Not Me.PivotGridControl Is Nothing Then
                Me.PivotGridControl.Selection = New System.Drawing.Rectangle()
            End If
        End Sub

        ''' <summary>
        ''' Previews the grid on A4 landscape with the title header and the footer. ShowDialog
        ''' blocks, so the link is disposed only after the window closes.
        ''' </summary>
        Private Sub ShowPrintPreviewDialog()
            Try
                Dim dlgWindow = New DocumentPreviewWindow()
                dlgWindow.PreviewControl.CommandProvider = New DocumentCommandProvider()
                Me.SetPrintPreviewActions(CType(dlgWindow.PreviewControl.CommandProvider, DocumentCommandProvider))
                Dim link = New PrintableControlLink(Me.PivotGridControl)
                link.PaperKind = System.Drawing.Printing.PaperKind.A4
                link.Landscape = True
                link.PageHeaderTemplate = GetHeaderTemplate(Me.ViewModel.Title)
                link.PageFooterTemplate = GetFooterTemplate(Me.ViewModel.Mandant)
                dlgWindow.PreviewControl.DocumentSource = link
                link.CreateDocument(True)
                dlgWindow.ShowDialog()
                link.Dispose()
                link = Nothing
                dlgWindow = Nothing
            Catch ex As Exception
                TraceLog.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Previews the chart as a single detail band. link_CreateDetail supplies a bitmap of the
        ''' chart that the "Data" template displays, and the handler is detached after the dialog
        ''' closes.
        ''' </summary>
        Private Sub ShowChartPrintPreviewDialog()
            Try
                Dim dlgWindow = New DocumentPreviewWindow()
                dlgWindow.PreviewControl.CommandProvider = New DocumentCommandProvider()
                Me.SetPrintPreviewActions(CType(dlgWindow.PreviewControl.CommandProvider, DocumentCommandProvider))
                Dim link = New SimpleLink()
                link.DetailCount = 1
                link.PaperKind = System.Drawing.Printing.PaperKind.A4
                link.Landscape = True
                link.VerticalContentSplitting = DevExpress.XtraPrinting.VerticalContentSplitting.Smart
                link.PageHeaderTemplate = GetHeaderTemplate(Me.ViewModel.Title)
                link.PageFooterTemplate = GetFooterTemplate(Me.ViewModel.Mandant)
                link.DetailTemplate = CType(Me.Resources("Data"), DataTemplate)
                AddHandler link.CreateDetail, AddressOf link_CreateDetail
                dlgWindow.PreviewControl.DocumentSource = link
                link.CreateDocument(True)
                dlgWindow.ShowDialog()
                RemoveHandler link.CreateDetail, AddressOf link_CreateDetail
                link.Dispose()
            Catch ex As Exception
                TraceLog.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Copies the remove, insert and replace actions from the chosen resource provider into the
        ''' preview's provider as new action objects. Only the kind and ElementName are carried
        ''' over.
        ''' </summary>
        Private Sub SetPrintPreviewActions(ByVal commandProvider As DocumentCommandProvider)
            Dim toolbarName As String
            '' use a specific toolbar customization which was defined in the resources
            toolbarName = IIf(Me._isSOOE = True, "toolbarCustomizationSOOE", "toolbarCustomization").ToString()
            Dim toolbarProvider As DocumentCommandProvider = CType(Me.Resources(toolbarName), DocumentCommandProvider)
            '' hide some commands, which are not applicable for the demo
            For Each act As DevExpress.Xpf.Bars.CollectionAction In toolbarProvider.Actions
                If (TypeOf act Is DevExpress.Xpf.Bars.RemoveAction) Then
                    Dim newAction As New DevExpress.Xpf.Bars.RemoveAction()
                    newAction.Kind = DevExpress.Xpf.Bars.CollectionActionKind.Remove
                    newAction.ElementName = act.ElementName
                    commandProvider.Actions.Add(newAction)
                End If

                If (TypeOf act Is DevExpress.Xpf.Bars.InsertAction) Then
                    Dim newAction As New DevExpress.Xpf.Bars.InsertAction()
                    newAction.Kind = DevExpress.Xpf.Bars.CollectionActionKind.Insert
                    newAction.ElementName = act.ElementName
                    commandProvider.Actions.Add(newAction)
                End If

                If (TypeOf act Is DevExpress.Xpf.Bars.ReplaceAction) Then
                    Dim newAction As New DevExpress.Xpf.Bars.ReplaceAction()
                    newAction.Kind = DevExpress.Xpf.Bars.CollectionActionKind.Replace
                    newAction.ElementName = act.ElementName
                    commandProvider.Actions.Add(newAction)
                End If
            Next

        End Sub

        ''' <summary>
        ''' Renders the chart's current on-screen look into a bitmap: a VisualBrush of the chart
        ''' fills a DrawingVisual, which is rendered at 96 DPI. Example: a chart laid out at 800.6
        ''' by 400.2 gives an 800 by 400 pixel bitmap, because Fix truncates.
        ''' </summary>
        Private Sub link_CreateDetail(ByVal sender As Object, ByVal e As DevExpress.Xpf.Printing.CreateAreaEventArgs)
            Try
                Dim b = New VisualBrush(Me.PivotChartControl)
                Dim dv = New DrawingVisual()
                Dim dc As DrawingContext = dv.RenderOpen()
                dc.DrawRectangle(b, Nothing, New Rect(0, 0, Me.PivotChartControl.ActualWidth, Me.PivotChartControl.ActualHeight))
                dc.Close()
                Dim bmp = New RenderTargetBitmap(CInt(Fix(Me.PivotChartControl.ActualWidth)), CInt(Fix(Me.PivotChartControl.ActualHeight)), 96, 96, PixelFormats.Pbgra32)
                bmp.Render(dv)
                e.Data = bmp
            Catch ex As Exception
                TraceLog.LogError(ex)
            End Try
        End Sub

        ''' <summary>
        ''' Builds the page header in code: a bold 18-unit TextEdit holding the title with a 20-unit
        ''' bottom gap. If building fails, the empty template is still returned.
        ''' </summary>
        Private Function GetHeaderTemplate(ByVal title As String) As DataTemplate
            Dim dt = New DataTemplate()

            Try
                Dim text = New FrameworkElementFactory(GetType(DevExpress.Xpf.Editors.TextEdit))
                text.SetValue(DevExpress.Xpf.Editors.BaseEdit.EditValueProperty, title)
                text.SetValue(FrameworkElement.MarginProperty, New Thickness(0, 0, 0, 20))
                text.SetValue(Control.FontSizeProperty, 18.0)
                text.SetValue(Control.FontWeightProperty, FontWeights.Bold)
                ' The width binds to UsablePageWidth from the page's data context, so the header
                ' spans the printable width.
                text.SetValue(FrameworkElement.WidthProperty, New Binding("UsablePageWidth") With {
                              .Mode = BindingMode.OneWay
                          })
                text.SetValue(Control.HorizontalContentAlignmentProperty, HorizontalAlignment.Left)
                dt.VisualTree = text
            Catch ex As Exception
                TraceLog.LogError(ex)
            End Try

            Return dt
        End Function

        ''' <summary>
        ''' Builds the page footer in code: a DockPanel as wide as the usable page, with a timestamp
        ''' on the left, the given text in the centre and the page number on the right.
        ''' </summary>
        Private Function GetFooterTemplate(ByVal mandant As String) As DataTemplate
            Dim dt = New DataTemplate()
            Try

                Dim panel = New FrameworkElementFactory(GetType(DockPanel))
                panel.SetBinding(FrameworkElement.WidthProperty, New Binding("UsablePageWidth") With {
                                 .Mode = BindingMode.OneWay
                             })
                Dim date1 = New FrameworkElementFactory(GetType(DevExpress.Xpf.Editors.TextEdit))
                ' DateTime.Now is read once, when the template is built, so every page shows the
                ' same timestamp.
                date1.SetValue(DevExpress.Xpf.Editors.BaseEdit.EditValueProperty, DateTime.Now)
                date1.SetValue(ExportSettings.TargetTypeProperty, DevExpress.Xpf.Printing.TargetType.Text)
                date1.SetValue(FrameworkElement.HorizontalAlignmentProperty, HorizontalAlignment.Left)
                panel.AppendChild(date1)
                Dim mandantBez = New FrameworkElementFactory(GetType(DevExpress.Xpf.Editors.TextEdit))
                mandantBez.SetValue(DevExpress.Xpf.Editors.BaseEdit.EditValueProperty, mandant)
                mandantBez.SetValue(ExportSettings.TargetTypeProperty, DevExpress.Xpf.Printing.TargetType.Text)
                mandantBez.SetValue(FrameworkElement.HorizontalAlignmentProperty, HorizontalAlignment.Center)
                panel.AppendChild(mandantBez)
                Dim page = New FrameworkElementFactory(GetType(DevExpress.Xpf.Editors.TextEdit))
                page.SetValue(ExportSettings.TargetTypeProperty, DevExpress.Xpf.Printing.TargetType.PageNumber)
                ' NumberOfTotal fills {0} with the current page and {1} with the page count, e.g.
                ' "Seite 3 von 7".
                page.SetValue(PageNumberExportSettings.KindProperty, DevExpress.Xpf.Printing.PageNumberKind.NumberOfTotal)
                page.SetValue(PageNumberExportSettings.FormatProperty, "Seite {0} von {1}")
                page.SetValue(FrameworkElement.HorizontalAlignmentProperty, HorizontalAlignment.Right)
                page.SetValue(Control.HorizontalContentAlignmentProperty, HorizontalAlignment.Left)
                ' The minimum width keeps room for the page number text, which is only filled in
                ' during document creation.
                page.SetValue(FrameworkElement.MinWidthProperty, 100.0R)
                panel.AppendChild(page)
                dt.VisualTree = panel
            Catch ex As Exception
                TraceLog.LogError(ex)
            End Try

            Return dt
        End Function

        Private Sub RetrieveExportFileName(ByVal fileType As String)
            RaiseEvent GetExportFilePath(fileType)
        End Sub

        ''' <summary>
        ''' Detaches every field's Tag before the layout is serialized, keyed by field name.
        ''' Clearing first discards tags from an earlier export. SortedList.Add throws on a repeated
        ''' field name.
        ''' </summary>
        Private Sub RemoveTagsFromFields()
            Me._tagsInFields.Clear()

            For Each pivotField In CType(PivotGridControl.Fields, System.Collections.ObjectModel.Collection(Of PivotGridField))
                Me._tagsInFields.Add(pivotField.Name, CType(pivotField.Tag, PivotPartField))
                pivotField.Tag = Nothing
            Next
        End Sub

        ''' <summary>
        ''' Puts the saved tags back by field name and skips names that no longer match a field.
        ''' </summary>
        Private Sub AddTagsToFields()
            For Each tagInField As KeyValuePair(Of String, PivotPartField) In Me._tagsInFields
                Dim pivotField = PivotGridControl.Fields.GetFieldByName(tagInField.Key)

                If pivotField IsNot Nothing Then
                    pivotField.Tag = tagInField.Value
                End If
            Next
        End Sub

        ''' <summary>
        ''' Writes the grid's bound DataTable (the source rows, not the pivot layout) together with
        ''' the metadata to a file. The table and metadata are read into locals on the UI thread so
        ''' the worker thread does not read the control.
        ''' </summary>
        Public Sub ExportToCsv(ByVal filePath As String)
            Dim exportThread As Thread = Nothing
            Try
                Dim exportTable As DataTable = CType(PivotGridControl.DataSource, DataTable)
                Dim metadata As PivotPart = Me.ViewModel.Metadata
                Dim errorMessage As String = ""
                Dim exportWork As ThreadStart = Sub()
                                                    Try
                                                        PivotExportController.WriteDataTable(filePath, exportTable, metadata)
                                                    Catch ioEx As IOException
                                                        TraceLog.LogError(ioEx)
                                                        errorMessage = My.Resources.Resources.ExportIOError
                                                        ' An empty filePath in ExportCompleted marks the
                                                        ' failure; only an IOException gets a message, other
                                                        ' errors report an empty one.
                                                        filePath = String.Empty
                                                    Catch ex As Exception
                                                        TraceLog.LogError(ex)
                                                        filePath = String.Empty
                                                    Finally
                                                        ' Dispatcher.Invoke raises the event on the UI
                                                        ' thread and blocks this worker until the handlers
                                                        ' return.
                                                        Me.Dispatcher.Invoke(Sub() Me.RaiseExportCompleted(filePath, errorMessage))
                                                        exportTable = Nothing
                                                        metadata = Nothing
                                                    End Try
                                                End Sub

                exportThread = New Thread(exportWork)
                exportThread.SetApartmentState(ApartmentState.STA)
                exportThread.Start()
            Catch ex As Exception
                TraceLog.LogError(ex)

                If Not exportThread Is Nothing AndAlso exportThread.IsAlive Then
                    exportThread.Abort()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Saves the grid's layout and data to memory on the UI thread, then restores them into a
        ''' new PivotGridControl on an STA thread and exports that copy to XLSX. The live control is
        ''' not touched during the export.
        ''' </summary>
        Public Sub ExportToXlsx(ByVal filePath As String)
            Try
                RemoveTagsFromFields()
                Dim errorMessage As String = ""
                Dim memStream As MemoryStream = New MemoryStream()

                ' The save runs with async mode off, and async mode is switched on again right
                ' after.
                Me.PivotGridControl.UseAsyncMode = False
                Me.PivotGridControl.SavePivotGridToStream(memStream)
                Me.PivotGridControl.UseAsyncMode = True

                ' Rewinds the stream so the restore on the worker thread reads from the start.
                memStream.Seek(0, SeekOrigin.Begin)
                AddTagsToFields()

                ' Only one XLSX or PDF export runs at a time: a still-running earlier export
                ' thread is aborted before the new one starts.
                If Not exportThread Is Nothing AndAlso exportThread.IsAlive Then
                    exportThread.Abort()
                End If

                Dim exportWork As ThreadStart = Sub()
                                                    Dim tempCntrl As PivotGridControl = New PivotGridControl
                                                    ' The serialization option is set on the temporary
                                                    ' control before it restores the layout.
                                                    tempCntrl.SetValue(PivotSerializationOptions.RemoveOldFieldsProperty, False)
                                                    tempCntrl.RestorePivotGridFromStream(memStream)
                                                    memStream.Dispose()
                                                    tempCntrl.PrintLayoutMode = PrintLayoutMode.Compact
                                                    Try
                                                        tempCntrl.ExportToXlsx(filePath)
                                                    Catch ioEx As IOException
                                                        TraceLog.LogError(ioEx)
                                                        errorMessage = My.Resources.Resources.ExportIOError
                                                        filePath = String.Empty
                                                    Catch ex As Exception
                                                        TraceLog.LogError(ex)
                                                        ' Unlike the CSV and PDF paths, any exception's
                                                        ' message is passed on here, so every XLSX failure
                                                        ' reports a message.
                                                        errorMessage = ex.Message
                                                        filePath = String.Empty
                                                    Finally
                                                        Me.Dispatcher.Invoke(Sub() Me.RaiseExportCompleted(filePath, errorMessage))
                                                        tempCntrl.DataSource = Nothing
                                                        tempCntrl = Nothing
                                                    End Try
                                                End Sub

                exportThread = New Thread(exportWork)
                exportThread.SetApartmentState(ApartmentState.STA)
                exportThread.Start()
            Catch ex As Exception
                TraceLog.LogError(ex)

                If Not exportThread Is Nothing AndAlso exportThread.IsAlive Then
                    exportThread.Abort()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Same memory round trip as ExportToXlsx, but the restored copy is printed through a link
        ''' to PDF on A4 landscape, with smart vertical splitting, the title header and the footer.
        ''' </summary>
        Public Sub ExportToPdf(ByVal filePath As String)
            RemoveTagsFromFields()
            Dim errorMessage As String = ""

            Try
                Dim memStream As MemoryStream = New MemoryStream()
                Me.PivotGridControl.UseAsyncMode = False
                Me.PivotGridControl.SavePivotGridToStream(memStream)
                Me.PivotGridControl.UseAsyncMode = True

                memStream.Seek(0, SeekOrigin.Begin)

                AddTagsToFields()
                ' Title and Mandant are read from the view model on the UI thread before the
                ' worker starts, because the view model comes from the DataContext, which only the
                ' UI thread may read; both stay empty when there is no view model.
                Dim Mandant As String = ""
                Dim Title As String = ""

                If Not Me.ViewModel Is Nothing Then
                    Mandant = Me.ViewModel.Mandant
                    Title = Me.ViewModel.Title
                End If

                If Not exportThread Is Nothing AndAlso exportThread.IsAlive Then
                    exportThread.Abort()
                End If

                Dim exportWork As ThreadStart = Sub()
                                                    Dim tempCntrl As PivotGridControl = New PivotGridControl
                                                    tempCntrl.SetValue(PivotSerializationOptions.RemoveOldFieldsProperty, False)
                                                    tempCntrl.RestorePivotGridFromStream(memStream)
                                                    memStream.Dispose()

                                                    Dim link = New PrintableControlLink(tempCntrl)
                                                    link.PaperKind = System.Drawing.Printing.PaperKind.A4
                                                    link.Landscape = True
                                                    link.VerticalContentSplitting = DevExpress.XtraPrinting.VerticalContentSplitting.Smart
                                                    ' The header and footer templates are built on the
                                                    ' worker thread from the copied strings.
                                                    link.PageHeaderTemplate = GetHeaderTemplate(Title)
                                                    link.PageFooterTemplate = GetFooterTemplate(Mandant)

                                                    Try

                                                        link.ExportToPdf(filePath)

                                                    Catch ioEx As IOException
                                                        TraceLog.LogError(ioEx)
                                                        errorMessage = My.Resources.Resources.ExportIOError
                                                        filePath = String.Empty
                                                    Catch ex As Exception
                                                        TraceLog.LogError(ex)
                                                        filePath = String.Empty
                                                    Finally
                                                        ' After the result is reported, the temporary
                                                        ' control is released and the link is disposed on
                                                        ' the worker thread.
                                                        Me.Dispatcher.Invoke(Sub() Me.RaiseExportCompleted(filePath, errorMessage))
                                                        tempCntrl.DataSource = Nothing
                                                        tempCntrl = Nothing
                                                        link.Dispose()
                                                        link = Nothing
                                                    End Try
                                                End Sub

                exportThread = New Thread(exportWork)
                exportThread.SetApartmentState(ApartmentState.STA)
                exportThread.Start()
            Catch ex As Exception
                TraceLog.LogError(ex)

                If Not exportThread Is Nothing AndAlso exportThread.IsAlive Then
                    exportThread.Abort()
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Funnels the completion event so the worker lambdas can raise it through
        ''' Dispatcher.Invoke.
        ''' </summary>
        Private Sub RaiseExportCompleted(ByVal fileName As String, Optional ByVal errorMessage As String = "")
            RaiseEvent ExportCompleted(fileName, errorMessage)
        End Sub

        'eindeutiger Übergang der Position/Reihenfolge aus PivotSFormWindow/PivotGridControl in UserMetadata (hierarchisch)
        Public Sub ApplyTypeAndSubTypeAndPosition()
            ' Writes the grid's current layout into the metadata for each field: summary type to
            ' SubType, area to Type, and AreaIndex + 1 to ValueNumber, setting HasChanges on any
            ' change. Metadata is matched by FieldName here, while SetPivotFields_Completed looks
            ' fields up by name plus "Field".
            Try
                If Not Me.ViewModel Is Nothing AndAlso Not Me.ViewModel.Metadata Is Nothing AndAlso Not Me.ViewModel.Metadata.Fields Is Nothing Then
                    Dim fieldMetadata As PivotPartField = Nothing
                    For Each field As PivotGridField In CType(PivotGridControl.Fields, Collections.ObjectModel.Collection(Of PivotGridField))
                        Dim pivotFieldName As String = field.FieldName

                        fieldMetadata = Me.ViewModel.Metadata.Fields.First(Function(p) p.Name = pivotFieldName)

                        If Not fieldMetadata Is Nothing Then
                            ' The metadata property is passed ByRef, so Visual Basic copies the
                            ' helper's assignment back into the property.
                            If ChangeSubTypeValue(fieldMetadata.SubType, field.SummaryType) Then
                                Me.ViewModel.Metadata.HasChanges = True
                            End If

                            If ChangeTypeValue(fieldMetadata.Type, field.Area) Then
                                Me.ViewModel.Metadata.HasChanges = True
                            ElseIf Not field.Visible AndAlso Not fieldMetadata.Type = PivotPartFieldType.FilterArea Then
                                fieldMetadata.Type = PivotPartFieldType.FilterArea
                                Me.ViewModel.Metadata.HasChanges = True
                            End If

                            ' Example: a field at AreaIndex 0 is stored as ValueNumber 1, which
                            ' SetPivotFields_Completed turns back into AreaIndex 0.
                            If ChangeValue(Of Integer)(fieldMetadata.ValueNumber, field.AreaIndex + 1) Then
                                Me.ViewModel.Metadata.HasChanges = True
                            End If
                        End If
                    Next
                End If
            Catch ex As Exception
                TraceLog.LogError(ex)
            End Try
        End Sub
        'eindeutiger Übergang der Grid-Breite und Chart-Höhe aus PivotGridControl in UserMetadata (hierarchisch)
        Public Sub ApplyGridColumnWidth()
            ' Copies each field's width into the metadata, then stores the chart height, setting
            ' HasChanges on any change.
            Try
                If Not Me.ViewModel Is Nothing AndAlso Not Me.ViewModel.Metadata Is Nothing AndAlso Not Me.ViewModel.Metadata.Fields Is Nothing Then
                    Dim fieldMetadata As PivotPartField = Nothing
                    For Each field As PivotGridField In CType(PivotGridControl.Fields, Collections.ObjectModel.Collection(Of PivotGridField))
                        Dim pivotFieldName As String = field.FieldName

                        fieldMetadata = Me.ViewModel.Metadata.Fields.First(Function(p) p.Name = pivotFieldName)

                        If Not fieldMetadata Is Nothing Then
                            ' The Double width is converted to Integer, which rounds to the
                            ' nearest whole number with halves to even, so 120.5 is stored as 120
                            ' and 121.5 as 122.
                            If ChangeValue(Of Integer)(fieldMetadata.Width, field.Width) Then
                                Me.ViewModel.Metadata.HasChanges = True
                            End If
                        End If
                    Next

                    ' A chart row height of exactly 1 is stored as -1; any other value is stored
                    ' as it is, including 0 for a hidden chart. Example: 250 is stored as 250.
                    If Not Me.ViewModel.ChartRowHeight.Value = 1 Then
                        If ChangeValue(Of Double)(Me.ViewModel.Metadata.ChartHeight, Me.ViewModel.ChartRowHeight.Value) Then
                            Me.ViewModel.Metadata.HasChanges = True
                        End If
                    Else
                        If ChangeValue(Of Double)(Me.ViewModel.Metadata.ChartHeight, -1) Then
                            Me.ViewModel.Metadata.HasChanges = True
                        End If
                    End If
                End If
            Catch ex As Exception
                TraceLog.LogError(ex)
            End Try
        End Sub

#Region "Help Methods"

        ''' <summary>
        ''' Compares the metadata subtype with the grid's summary type through four pairs: Count,
        ''' Maximum/Max, Minimum/Min and Sum. A value outside these pairs maps to its enum's default
        ''' value. Example: metadata Sum with grid Max differ, so the metadata becomes Maximum and
        ''' the method returns True.
        ''' </summary>
        Private Function ChangeSubTypeValue(ByRef oldValue As PivotPartFieldSubType, ByRef newValue As FieldSummaryType) As Boolean
            Dim hasChanged As Boolean = False
            Dim oldToNewValue As FieldSummaryType

            'convert old type to new type, because old type and new type have diferent values
            Select Case oldValue
                Case PivotPartFieldSubType.Count : oldToNewValue = FieldSummaryType.Count
                Case PivotPartFieldSubType.Maximum : oldToNewValue = FieldSummaryType.Max
                Case PivotPartFieldSubType.Minimum : oldToNewValue = FieldSummaryType.Min
                Case PivotPartFieldSubType.Sum : oldToNewValue = FieldSummaryType.Sum
            End Select

            If Not oldToNewValue.Equals(newValue) Then
                Dim newToOldValue As PivotPartFieldSubType

                'convert new type to old type
                Select Case newValue
                    Case FieldSummaryType.Count : newToOldValue = PivotPartFieldSubType.Count
                    Case FieldSummaryType.Max : newToOldValue = PivotPartFieldSubType.Maximum
                    Case FieldSummaryType.Min : newToOldValue = PivotPartFieldSubType.Minimum
                    Case FieldSummaryType.Sum : newToOldValue = PivotPartFieldSubType.Sum
                End Select

                oldValue = newToOldValue
                hasChanged = True
            End If

            Return hasChanged
        End Function

        ''' <summary>
        ''' Same round trip for areas, mapping ColArea to ColumnArea and RowArea, DataArea and
        ''' FilterArea to themselves; the reference argument is assigned only when the mapped values
        ''' differ.
        ''' </summary>
        Private Function ChangeTypeValue(ByRef oldValue As PivotPartFieldType, ByVal newValue As FieldArea) As Boolean
            Dim hasChanged As Boolean = False
            Dim oldToNewValue As FieldArea

            'convert old type to new type, because old type and new type have diferent values
            Select Case oldValue
                Case PivotPartFieldType.ColArea : oldToNewValue = FieldArea.ColumnArea
                Case PivotPartFieldType.RowArea : oldToNewValue = FieldArea.RowArea
                Case PivotPartFieldType.DataArea : oldToNewValue = FieldArea.DataArea
                Case PivotPartFieldType.FilterArea : oldToNewValue = FieldArea.FilterArea
            End Select

            If Not oldToNewValue.Equals(newValue) Then
                Dim newToOldValue As PivotPartFieldType

                'convert new type to old type
                Select Case newValue
                    Case FieldArea.ColumnArea : newToOldValue = PivotPartFieldType.ColArea
                    Case FieldArea.RowArea : newToOldValue = PivotPartFieldType.RowArea
                    Case FieldArea.DataArea : newToOldValue = PivotPartFieldType.DataArea
                    Case FieldArea.FilterArea : newToOldValue = PivotPartFieldType.FilterArea
                End Select

                oldValue = newToOldValue
                hasChanged = True
            End If

            Return hasChanged
        End Function

        ''' <summary>
        ''' Assigns newValue and returns True only when both values are present and not equal; if
        ''' either is Nothing, the old value stays and the result is False.
        ''' </summary>
        Private Function ChangeValue(Of T)(ByRef oldValue As T, ByVal newValue As T) As Boolean
            If oldValue Is Nothing Then
                Return False
            End If

            If newValue Is Nothing Then
                Return False
            End If

            Dim hasChanged As Boolean = False

            If Not oldValue.Equals(newValue) Then
                oldValue = newValue
                hasChanged = True
            End If

            Return hasChanged
        End Function

#End Region

#End Region

        ''' <summary>
        ''' Converts fresh query data with the current metadata and rebinds it, keeping the existing
        ''' fields and their layout. It does nothing before Initialize has set a view model, and no
        ''' wait graphic is shown.
        ''' </summary>
        Public Sub UpdatePivotDataSource(data As DataQueryResult)
            If Not Me.ViewModel Is Nothing Then
                Me.PivotGridControl.UseAsyncMode = True

                Dim toPivotDataWorker As New BackgroundWorker()
                AddHandler toPivotDataWorker.DoWork, AddressOf ToPivotDataWorkerDoWork
                AddHandler toPivotDataWorker.RunWorkerCompleted, AddressOf UpdatePivotDataWorkerCompleted
                toPivotDataWorker.RunWorkerAsync(New Object() {data, Me.ViewModel.Metadata})
            End If
        End Sub

        ''' <summary>
        ''' Binds the new table without rebuilding fields. The update block opened here is closed in
        ''' Finally, and the asynchronous bind still ends in SetDataSourceAsyncCompleted, which
        ''' collapses rows and turns async mode off.
        ''' </summary>
        Private Sub UpdatePivotDataWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
            Try
                If Not Me.ViewModel Is Nothing Then
                    Me.ViewModel.PivotData = CType(e.Result, DataTable)
                    PivotGridControl.BeginUpdate()
                    Me.PivotGridControl.SetDataSourceAsync(Me.ViewModel.PivotData, AddressOf SetDataSourceAsyncCompleted)

                End If
            Catch ex As Exception
                TraceLog.LogError(ex)
            Finally
                PivotGridControl.EndUpdate()
            End Try
        End Sub
    End Class
End Namespace
