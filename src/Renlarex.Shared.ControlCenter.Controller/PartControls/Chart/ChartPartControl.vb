' Shows a part's query result as a chart and a list and keeps a shared BasePartService in step
' with what the part displays. The base class drives loading. LoadData saves the configuration and
' fetches the rows on a worker, PrecreatePartViewAsync builds the filter view model off the UI
' thread, and InitializeView picks an error, info or chart view before CreateView builds the chart
' and list tables. The BasePartService found by ServiceGuid receives the request parameters, grid
' items, metadata and drilldown, and sends fetch factor changes back. Initialize and Release add
' and remove the same two handlers, so they must be called as a pair.
Imports System.Threading
Imports System.Windows
Imports Renlarex.Core.Data
Imports Renlarex.Core.Extensions
Imports Renlarex.Core.Logging
Imports Renlarex.Core.SystemUtilities
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Chart.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.FilterConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.ControlCenter.Theme.SilverGreen
Imports Renlarex.Shared.Core
Imports Renlarex.Shared.Core.Utils
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Extensions

Namespace PartControls.Chart
    Public Class ChartPartControl
        Inherits PartControlBase

        ''' <summary>
        ''' Runs the application function behind an InfoGraphic button; Release sets it to Nothing,
        ''' so InfoGraphic_FunctionCall_Clicked must not run after release.
        ''' </summary>
        Private _applicationFunctionManager As ApplicationFunctionManager = Nothing
        ''' <summary>
        ''' Built by CreateView from Data; each row carries an internal key number, and bar charts
        ''' hold their rows in reordered form.
        ''' </summary>
        Private _ChartData As DataTable
        ''' <summary>
        ''' Built from Data together with the internal key column, so list rows and chart rows can
        ''' be matched by the same number.
        ''' </summary>
        Private _ListData As DataTable

        ''' <summary>
        ''' Handed to RowSetToChartData each time CreateView builds chart data.
        ''' </summary>
        Private _ChartDataExist As Boolean

        ''' <summary>
        ''' LoadData runs on worker threads, so this lock keeps concurrent loads from saving the
        ''' configuration at the same time.
        ''' </summary>
        Private ReadOnly _lockServerRequests As Object = New Object()

        ''' <summary>
        ''' Carries the model built in PrecreatePartViewAsync into the second parameter of
        ''' InitializeView.
        ''' </summary>
        Private Class PrecreatePartViewData
            Public FilterConfigurationViewModel As FilterConfigurationViewModel
        End Class

        ''' <summary>
        ''' The icon is set here from the chart type, so the part has one before any data arrives;
        ''' InitializeView sets it again.
        ''' </summary>
        Public Sub New(host As IHost, metadata As ChartPart, isPreview As Boolean)
            MyBase.New(host, metadata, isPreview)
            FontSize = Zoom.FontSize
            SetPartIcon()

            _applicationFunctionManager = New ApplicationFunctionManager(host)
            AllowDrop = True
        End Sub
        Friend Property ChartData As DataTable
            Get
                Return _ChartData
            End Get
            Set(value As DataTable)
                _ChartData = value
            End Set
        End Property

        Friend Property ListData As DataTable
            Get
                Return _ListData
            End Get
            Set(value As DataTable)
                _ListData = value
            End Set
        End Property

        Friend Property ChartDataExist As Boolean
            Get
                Return _ChartDataExist
            End Get
            Set(value As Boolean)
                _ChartDataExist = value
            End Set
        End Property

        Friend ReadOnly Property MyMetadata As ChartPart
            Get
                Return CType(Metadata, ChartPart)
            End Get
        End Property

        Friend ReadOnly Property AppFunctionmanager As ApplicationFunctionManager
            Get
                Return _applicationFunctionManager
            End Get
        End Property

        ''' <summary>
        ''' Column added to ChartData and also written into matching rows of Data by CreateView, so
        ''' Data must already hold a column with this name.
        ''' </summary>
        Friend ReadOnly Property ColumnnameInternalKey As String
            Get
                Return "_InternalKey_"
            End Get
        End Property

        ''' <summary>
        ''' Both handlers added here are removed in Release.
        ''' </summary>
        Public Overrides Sub Initialize()
            MyBase.Initialize()

            Dim service = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
            If service IsNot Nothing Then AddHandler service.FetchFactorChanged, AddressOf OnFetchFactorChanged

            AddHandlerAsyncLoadCompleted()
        End Sub

        ''' <summary>
        ''' Each field's ad-hoc filter is cleared and the handlers are detached before the base
        ''' release; afterwards the manager and Host are Nothing.
        ''' </summary>
        Public Overrides Sub Release()
            Dim service = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
            If service IsNot Nothing Then RemoveHandler service.FetchFactorChanged, AddressOf OnFetchFactorChanged

            For Each field In MyMetadata.Fields
                field.AdHocFilter = Nothing
            Next

            Content = Nothing

            RemoveHandlerAsyncLoadCompleted()
            _applicationFunctionManager = Nothing
            Host = Nothing
            MyBase.Release()
        End Sub

        Public Overrides Sub OpenProperties()
            If Metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Return
            End If

            Dim configurator = New [Shared].Dialogs.PartConfiguration.PartConfigurator(Me)
        End Sub

#Region "Part control loading"

        ''' <summary>
        ''' Returns Nothing when the core is not initialized or cancellation is requested, either
        ''' before or after saving. The request carries the part's ad-hoc filters and is also stored
        ''' on the BasePartService, so exports use the same request as the part.
        ''' </summary>
        Protected Overrides Function LoadData(workerIn As WorkerIn, ByRef cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Object

            Dim result As DataQueryResult = Nothing

            Dim core = CoreFactory.GetCore()

            If core.IsInitialized AndAlso Not cancellationToken.IsCancellationRequested Then

                SyncLock _lockServerRequests
                    SaveConfigurationWithoutUI(core)
                End SyncLock

                If Not cancellationToken.IsCancellationRequested Then

                    ' Always False here, so the server keeps the requested ordering.
                    Dim ignoreOrdering = False
                    Dim requestParams = BuildRequestParams(MyMetadata.DataSourceFullName, workerIn.IgnoreHighResourcesFlag, workerIn.DdParams, MyMetadata.DataSource, False)
                    requestParams.AdHocFilters = MyMetadata.AdHocFilters
                    SetRequestParamsToBasePartService(requestParams)
                    result = core.GetDataFromPart(MyMetadata.KeyValue, MyMetadata.DataSourceFullName, requestParams, ignoreOrdering, GetSpecificAppContext())
                End If
            End If

            Return result
        End Function

        ''' <summary>
        ''' The view model is built on a thread-pool thread through Task.Run, and the control awaits
        ''' it before InitializeView receives it.
        ''' </summary>
        Protected Overrides Async Function PrecreatePartViewAsync(cancellationToken As CancellationToken) As Task(Of Object)
            ' We use a background thread to create the FilterConfigurationViewModel.
            ' It would take too long to do in on the UI thread. Doing it in the background
            ' does have some issues, you cannot see the animated progress bar etc.

            Dim precreatePartViewResult = New PrecreatePartViewData()

            Await Task.Run(
                Sub()
                    precreatePartViewResult.FilterConfigurationViewModel = New FilterConfigurationViewModel()
                    precreatePartViewResult.FilterConfigurationViewModel.Initialize(MyMetadata, Me)
                End Sub)

            ' The precreatePartViewResult gets passed to InitializeView() 
            ' in the object precreatePartViewResult parameter.

            ' I do not know, maybe it would be better to Thread.Sleep() here, then I would 
            ' be sure that the UI thread now has a chance to throw the UI down to the
            ' control.
            ' But I have not seen this issue with a heavy load (in the other parts), yet.
            Return precreatePartViewResult
        End Function

        ''' <summary>
        ''' This control is only initialized through the two-argument overload; the single-argument
        ''' form throws.
        ''' </summary>
        Protected Overrides Sub InitializeView(dataIn As Object)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Sub InitializeView(dataIn As Object, precreatePartViewResult As Object)
            SetPartIcon()

            If dataIn IsNot Nothing Then

                Dim result = CType(dataIn, DataQueryResult)

                ' When the result names a function found in the part's function set, an
                ' InfoGraphic offers a button that calls it. Otherwise a warning is logged and a
                ' plain ErrorGraphic is shown. Either way no chart view is built.
                If Not String.IsNullOrEmpty(result.ErrorMessage) Then

                    If Not String.IsNullOrEmpty(result.FunctionName) Then
                        Dim resultFunction = MyMetadata.FunctionSet.Functions.Where(Function(p) p.Name = result.FunctionName).FirstOrDefault()
                        If resultFunction IsNot Nothing Then
                            Content = New InfoGraphic(result.ErrorMessage, resultFunction.TitleShort, AddressOf InfoGraphic_FunctionCall_Clicked, resultFunction)
                            Return
                        End If
                        TraceLog.Logger.LogWarning("Die Funktion '{0}' ist nicht Bestandteil des Kontextmenüs.", result.FunctionName)
                    End If

                    Content = New ErrorGraphic(result.ErrorMessage)
                    Return
                End If


                ' First load with no rows that asks for a single refresh: an info graphic with a
                ' refresh button bound to OnUpdate is shown and the metadata is flagged. Once the
                ' metadata is flagged, the same result skips this branch and is shown as data.
                If result.Rows Is Nothing AndAlso result.NeedsSingleRefresh AndAlso Not MyMetadata.NeedsSingleRefresh Then
                    Content = New InfoGraphic(My.Resources.SingleRefreshMessage, My.Resources.Refresh, AddressOf OnUpdate, Nothing)
                    MyMetadata.NeedsSingleRefresh = True

                    Return
                ElseIf Not MyMetadata.NeedsSingleRefresh AndAlso result.NeedsSingleRefresh Then
                    MyMetadata.NeedsSingleRefresh = result.NeedsSingleRefresh
                End If

                Data = result

            End If
            ' Also runs when dataIn is Nothing, and then works from the Data already held.
            CreateView(precreatePartViewResult)
        End Sub

        ''' <summary>
        ''' Returns True only for fields of type Color.
        ''' </summary>
        Protected Overrides Function UseColumnForGetData([Field] As FieldElement) As Boolean
            Dim chartField = CType([Field], ChartPartField)

            Return (chartField.Type = ChartFieldType.Color)
        End Function

        Private Sub CreateView(precreatedResult As Object)
            Dim precreatedData = TryCast(precreatedResult, PrecreatePartViewData)
            If Data IsNot Nothing Then
                ChartData = DataTableHelpers.RowSetToChartData(Data, MyMetadata, ChartDataExist)
                Dim colInternalKey = ChartData.Columns.Add(ColumnnameInternalKey, Type.GetType("System.Int32"))
                Dim countInternalKey As Integer
                For Each row As DataRow In ChartData.Rows
                    ' Only the first NumberOfCategories rows get keys 1..N and the rest get -1; a
                    ' value of 0 or less numbers every row. With 3 categories and 5 rows the keys
                    ' are 1,2,3,-1,-1.
                    If MyMetadata.NumberOfCategories > 0 AndAlso countInternalKey >= MyMetadata.NumberOfCategories Then
                        row(colInternalKey) = -1
                        Continue For
                    End If
                    countInternalKey += 1
                    row(colInternalKey) = countInternalKey
                    ' Writes the same key into Data by index, which assumes Data rows line up with
                    ' ChartData rows for the numbered part.
                    If Data.Rows.Count > 0 Then
                        Data.Rows(countInternalKey - 1)(ColumnnameInternalKey) = countInternalKey
                    End If

                Next


                ' Bar charts reverse the first NumberOfCategories rows and then append the rest in
                ' reverse. With N=3 and rows A B C D E the result is C B A E D. Clone copies only
                ' the schema. An N larger than the row count is skipped by the guard, and N=0
                ' reverses every row.
                If MyMetadata.ChartType = ChartType.BarVertical OrElse MyMetadata.ChartType = ChartType.BarHorizontal Then
                    If ChartData.Rows.Count > 0 Then
                        Dim tempChartdata = ChartData.Clone
                        For i As Integer = MyMetadata.NumberOfCategories - 1 To 0 Step -1
                            If i < ChartData.Rows.Count Then
                                Dim row As DataRow = ChartData.Rows(i)
                                tempChartdata.ImportRow(row)
                            End If
                        Next
                        For i As Integer = ChartData.Rows.Count - 1 To MyMetadata.NumberOfCategories Step -1
                            Dim row As DataRow = ChartData.Rows(i)
                            tempChartdata.ImportRow(row)
                        Next
                        ChartData = tempChartdata
                    End If
                End If

                ' Built after the keys are written into Data, so the list carries the same numbers
                ' as the chart.
                ListData = DataTableHelpers.RowSetToListData(Data, MyMetadata, ColumnnameInternalKey)
            End If

            ' The view is skipped only when there is no data and a non-chart content, such as an
            ' error or info graphic, is already shown. A later CreateView(Nothing) therefore keeps
            ' that graphic.
            If Not (Data Is Nothing AndAlso Content IsNot Nothing AndAlso TypeOf Content IsNot ChartPartView) Then

                Dim filterConfigurationViewModel As FilterConfigurationViewModel
                ' UpdateViewAsync passes Nothing, so in that case the model is built here on the
                ' calling thread.
                If precreatedData IsNot Nothing Then
                    filterConfigurationViewModel = precreatedData.FilterConfigurationViewModel
                Else
                    filterConfigurationViewModel = New FilterConfigurationViewModel
                    filterConfigurationViewModel.Initialize(MyMetadata, Me)
                End If

                Dim view = New ChartPartView(Me, filterConfigurationViewModel)

                ' Preview parts leave the shared service alone; only a live part binds its grid
                ' items and fetch factor to it.
                If IsPreview = False Then
                    Dim service = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
                    If service IsNot Nothing Then
                        service.SetSource(view._dataGrid.Items)
                        service.FetchFactor = MyMetadata.DataSource.FetchFactor
                    End If
                End If

                Content = view
            End If

            ' Raised on every path through CreateView, including when the existing content is
            ' kept.
            RaiseLoadingDoneEvent()
        End Sub

        ''' <summary>
        ''' With withData the part reloads through Prepare; without it the view is rebuilt from the
        ''' current Data and the drilldown selection is announced. The returned task is already
        ''' complete.
        ''' </summary>
        Protected Overrides Function UpdateViewAsync(withData As Boolean, cancellationToken As CancellationToken,
                                                     Optional ignoreHighResourcesFlag As Boolean = False, Optional deleteFilters As Boolean = False) As Task

            NotifyPropertyChanged("Title")

            If withData Then
                Prepare(ignoreHighResourcesFlag)
            Else
                CreateView(Nothing)
                NotifyItemSelected(Metadata.Drilldown)
            End If

            Return TaskUtils.Empty()
        End Function

        ''' <summary>
        ''' Chart types not matched by any case leave path as String.Empty. Any exception from the
        ''' image lookup is logged and not thrown, so the constructor and InitializeView go on.
        ''' </summary>
        Private Sub SetPartIcon()
            Try
                Dim path As String = String.Empty
                Select Case MyMetadata.ChartType
                    Case ChartType.BarVertical, ChartType.BarHorizontal, ChartType.BarVerticalStacked, ChartType.BarHorizontalStacked
                        path = "pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/column-chart.png"
                    Case ChartType.Point
                        path = "pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/dot-chart.png"
                    Case ChartType.Doughnut, ChartType.Pie
                        path = "pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/pie-chart.png"
                    Case ChartType.Line, ChartType.Area
                        path = "pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/line-chart.png"
                End Select
                PartIcon = ImageCache.GetImage(path)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub

#End Region

#Region "Base Part Service"
        ''' <summary>
        ''' Applies the view's column widths before the configuration is saved; errors are only
        ''' logged.
        ''' </summary>
        Protected Overrides Sub PrepareForSaving()
            Try
                If Content IsNot Nothing AndAlso TypeOf Content Is ChartPartView Then
                    CType(Content, ChartPartView).ApplyColumnsWidth()
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try
        End Sub
#End Region

#Region "Preview Part"
        Public Overrides ReadOnly Property CanSwitchView As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Cycles the presentation through three values, e.g. 2 becomes (2+1) Mod 3 = 0.
        ''' </summary>
        Public Overrides Sub SwitchView()
            If Content IsNot Nothing AndAlso TypeOf Content Is ChartPartView Then
                With DirectCast(Content, ChartPartView)
                    .Presentation = CType((CType(.Presentation, Integer) + 1) Mod 3, ChartPartPresentation)
                End With
            End If
        End Sub

#End Region

#Region "Graphics"

        ''' <summary>
        ''' parameters is the Function that InitializeView handed to the InfoGraphic. It is called
        ''' with the data source's drilldown and named parameters.
        ''' </summary>
        Private Sub InfoGraphic_FunctionCall_Clicked(parameters As Object)
            If parameters Is Nothing Then
                Return
            End If
            Dim result = DirectCast(parameters, [Function])
            If result IsNot Nothing Then
                AppFunctionmanager.CallApplicationFunction(result, MyMetadata.ConfigurationId, MyMetadata.DataSource, MyMetadata.DataSource.Drilldown, MyMetadata.DataSource.NamedParameters, Nothing, Nothing, Nothing, Nothing, 0)
            End If
        End Sub

#End Region

#Region "Handle events from shared objects"

        ''' <summary>
        ''' Copies the service's fetch factor back into the data source; CreateView pushes the value
        ''' the other way.
        ''' </summary>
        Private Sub OnFetchFactorChanged(sender As Object, e As RoutedEventArgs)
            MyMetadata.DataSource.FetchFactor = CType(e.OriginalSource, BasePartService).FetchFactor
        End Sub

        Private Sub AddHandlerAsyncLoadCompleted()
            AddHandler AsyncLoadCompleted, AddressOf OnAsyncLoadCompleted

        End Sub

        Private Sub RemoveHandlerAsyncLoadCompleted()

            RemoveHandler AsyncLoadCompleted, AddressOf OnAsyncLoadCompleted

        End Sub

        ''' <summary>
        ''' Only a successful, uncanceled load updates the service, so the service's filter state
        ''' matches what the part shows.
        ''' </summary>
        Private Sub OnAsyncLoadCompleted(sender As Object, e As AsyncLoadCompletedEventArgs)

            ' We are called inside an event of the current part control.
            Dim partControl = CType(sender, IPartControl)


            ' It is possible that the user has switched to another part, i.e. a new part control was already
            ' created for the same "DesktopPart" (metadata).

            If Not e.IsCanceled AndAlso Not e.IsError Then

                ' The BasePartService was initialized with current metadata as bound service variables.
                ' We must set the filter information to the BasePartService in order to export to Excel 
                ' with the same filter set as the part shows.
                ' Or if the usery starts the "FilterConfigurator" window afterwards the controlls like the 
                ' drop down boxes shuld be set to the same values as in the current filter + datasource.

                SetParamsToBasePartService()

            End If
        End Sub

        ''' <summary>
        ''' Gives the service the metadata, master-detail parameters and drilldown that the
        ''' FilterConfigurator and export read later.
        ''' </summary>
        Private Sub SetParamsToBasePartService()
            Dim service = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
            If service IsNot Nothing Then
                service.Metadata = MyMetadata
                service.NamedParameters = GetMasterDetailParameters()
                service.DrilldownParameters = MyMetadata.Drilldown
            End If
        End Sub

        Private Sub SetRequestParamsToBasePartService(requestParams As AppConfigRequest)
            Dim service = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
            If service IsNot Nothing Then service.RequestParams = requestParams
        End Sub
#End Region

#Region "Save"
        ''' <summary>
        ''' When ad-hoc filters exist, a clone with every field's filter cleared is saved instead,
        ''' and HasChanges is copied to it, so the live part keeps its filters. Parts without ad-hoc
        ''' filters pass through unchanged.
        ''' </summary>
        Protected Overrides Function CustomizePartMetadataBeforeConfigSave([part] As Part, core As IRealTimeDataCore) As Part
            Dim clonedPart As ChartPart

            If [part].CastAs(Of ChartPart)().AdHocFilters.Count > 0 Then
                clonedPart = [part].Clone(Of ChartPart)()
                clonedPart.HasChanges = [part].HasChanges

                For Each field In clonedPart.Fields
                    field.AdHocFilter = Nothing
                Next

                [part] = clonedPart
            End If

            Return MyBase.CustomizePartMetadataBeforeConfigSave([part], core)
        End Function

        ''' <summary>
        ''' Looks up key field values 1 through 9 in the part's fields and skips any that are not
        ''' found. Returns Nothing when metadata, fields or data source is missing, and may return
        ''' an empty list.
        ''' </summary>
        Protected Overrides Function GetKeyFields() As List(Of FieldElement)
            Dim result As List(Of FieldElement) = Nothing
            If (Metadata IsNot Nothing) Then
                Dim [Part] = CType(Metadata, ChartPart)

                If Not [Part].Fields Is Nothing AndAlso Not [Part].DataSource Is Nothing Then
                    result = New List(Of FieldElement)
                    Dim Field As FieldElement

                    For I = 0 To 8
                        Field = [Part].Fields.TryGetItem([Part].DataSource.GetKeyFieldValue(I + 1))
                        If Field IsNot Nothing Then
                            result.Add(Field)
                        End If
                    Next

                End If

            End If
            Return result
        End Function

#End Region

#Region "LoadingDone"

        ''' <summary>
        ''' Bubbling routed event raised at the end of CreateView, so a container can react once the
        ''' part's view is ready.
        ''' </summary>
        Public Shared ReadOnly LoadingDoneEvent As RoutedEvent = EventManager.RegisterRoutedEvent("LoadingDone", RoutingStrategy.Bubble, GetType(RoutedEventHandler), GetType(ChartPartControl))

        Public Custom Event LoadingDone As RoutedEventHandler
            AddHandler(value As RoutedEventHandler)
                Me.AddHandler(LoadingDoneEvent, value)
            End AddHandler

            RemoveHandler(value As RoutedEventHandler)
                Me.RemoveHandler(LoadingDoneEvent, value)
            End RemoveHandler

            RaiseEvent(sender As Object, e As RoutedEventArgs)
                Me.RaiseEvent(e)
            End RaiseEvent
        End Event

        Private Sub RaiseLoadingDoneEvent()
            Dim newEventArgs = New RoutedEventArgs(ChartPartControl.LoadingDoneEvent)
            Me.RaiseEvent(newEventArgs)
        End Sub
#End Region

    End Class
End Namespace
