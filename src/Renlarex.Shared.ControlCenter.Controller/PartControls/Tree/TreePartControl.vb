' Hosts a tree of rows from a part data source and connects it to a parent navigation or
' data-search control. Loading runs through LoadData, which builds a request, optionally adds a
' parent-id parameter for lazily loaded sub-nodes, and asks the core for a DataQueryResult. The
' view is built either ahead of time by PrecreatePartViewAsync, which InitializeView then picks up
' through CreateView, or synchronously in CreateView itself. Once a TreePartView is the Content,
' nearly every parent notification, selection query and macro callback is forwarded to that view
' or its TreePartViewModel. When there is no view, these calls return early with False, Nothing or
' an empty SelectionUnit.
Imports DevExpress.Xpf.Bars
Imports Renlarex.Core.Data
Imports Renlarex.Core.Logging
Imports Renlarex.Core.SystemUtilities
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2
Imports Renlarex.Shared.ControlCenter.Controller.Shared.ContextMenuManager
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Dialogs.PartConfiguration
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.ControlCenter.Controller.Shared.ImageCache
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Tree.View
Imports Renlarex.Shared.RealTimeData.Common
Imports System.Threading
Imports System.Windows
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Interfaces

Namespace PartControls.Tree


    ''' <summary>
    ''' Both navigation and data-search parents drive this control, so several members implement the
    ''' same member of both interfaces at once.
    ''' </summary>
    Public Class TreePartControl
        Inherits PartControlBase

        Implements INavigationPartControl
        Implements IDataSearchHandler

        Private _applicationFunctionManager As ApplicationFunctionManager
        Private ReadOnly _lockServerRequests As New Object
        Private _ParentKey As String
        Private _SelectionViewModel As ListPartSelectionViewModel
        ''' <summary>
        ''' Backs only the IsDeferredRefresh setter; it records the last value assigned so a refresh
        ''' is triggered only on a real change.
        ''' </summary>
        Private _isDeferredRefresh As Boolean

        ''' <summary>
        ''' Bubbling routed event raised by RaiseLoadingDoneEvent after UpdatePartialCompleted has
        ''' installed a freshly built view. Ancestors in the element tree can therefore react
        ''' without holding a reference to this control.
        ''' </summary>
        Public Shared ReadOnly LoadingDoneEvent As RoutedEvent = _
        EventManager.RegisterRoutedEvent _
        ( _
            "LoadingDone", RoutingStrategy.Bubble, _
            GetType(RoutedEventHandler), _
            GetType(TreePartControl) _
        )

        ''' <summary>
        ''' The ApplicationFunctionManager is bound to the same host as the part. AllowDrop lets
        ''' this control act as a drag-and-drop target.
        ''' </summary>
        Sub New(host As IHost, metadata As RealTimeData.Common.TreePart, isPreview As Boolean)
            MyBase.New(host, metadata, isPreview)
            _applicationFunctionManager = New ApplicationFunctionManager(host)
            AllowDrop = True
        End Sub

        ''' <summary>
        ''' Used as a fallback sub-context: CreateView and PrecreatePartViewAsync copy it into
        ''' ApplicationContext.SubContext only when that sub-context is still empty.
        ''' </summary>
        Public Property ParentKey As String Implements IDataSearchHandler.ParentKey, INavigationPartControl.ParentKey
            Get
                Return _ParentKey
            End Get
            Set(value As String)
                _ParentKey = value
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing when the metadata is not a TreePart, because TryCast is used rather than
        ''' a direct cast.
        ''' </summary>
        Public ReadOnly Property MyMetadata As RealTimeData.Common.TreePart
            Get
                Return TryCast(Metadata, RealTimeData.Common.TreePart)
            End Get
        End Property

        Friend ReadOnly Property AppFunctionManager As ApplicationFunctionManager
            Get
                Return _applicationFunctionManager
            End Get
        End Property

        ''' <summary>
        ''' Stored for the navigation parent; nothing else in this class reads it.
        ''' </summary>
        Friend Property SelectionViewModel As List.View.ListPartSelectionViewModel Implements INavigationPartControl.SelectionViewModel
            Get
                Return _SelectionViewModel
            End Get
            Set(value As List.View.ListPartSelectionViewModel)
                _SelectionViewModel = value
            End Set
        End Property

        Public Property IsDeferredRefresh As Boolean Implements INavigationPartControl.IsDeferredRefresh
            Get
                Return False ' Option currently not supported
            End Get
            Set(value As Boolean)
                ' Reacts only to an actual change of the stored flag. Switching from True to False
                ' runs NotifyRefreshData, so data held back while deferred is reloaded once.
                If _isDeferredRefresh <> value Then
                    _isDeferredRefresh = value
                    If Not _isDeferredRefresh Then
                        NotifyRefreshData()
                    End If
                End If
            End Set
        End Property

        ''' <summary>
        ''' Builds one path list from two sources: the indexed image values of every ImageData
        ''' field, and the icons of the function set when there is one. Entries with empty values
        ''' are dropped before the host resolves them. The images are loaded on a thread pool task
        ''' that is not awaited, and failures are logged under "Preload images" instead of reaching
        ''' the caller.
        ''' </summary>
        Private Sub PreloadImages()
            ' preload images for performance
            Dim imagePaths As List(Of String) = (From item In MyMetadata.Fields _
                Where item.DataType = Enumerations.DataTypeExtended.ImageData AndAlso item.DataTypeIndexedInfos IsNot Nothing _
                From info In item.DataTypeIndexedInfos _
                Where Not String.IsNullOrEmpty(info.Value) _
                Select Host.GetImageResourcePath(info.Value)).ToList
            If MyMetadata.FunctionSet IsNot Nothing Then
                imagePaths.AddRange(From item In MyMetadata.FunctionSet.Functions _
                    Where Not String.IsNullOrEmpty(item.Icon) _
                    Select Host.GetImageResourcePath(item.Icon))
            End If
            Task.Run(Sub() imagePaths.ForEach(Sub(img) ImageCache.GetImage(img))).VoidAwaitLogError("Preload images")
        End Sub

        ''' <summary>
        ''' Publishes the request just built to the part's BasePartService. If no service is
        ''' registered under ServiceGuid, the request is silently not stored.
        ''' </summary>
        Private Sub SetRequestParamsToBasePartService(requestParams As AppConfigRequest)
            Dim baseService As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)

            If baseService IsNot Nothing Then
                baseService.RequestParams = requestParams
            End If
        End Sub

        ''' <summary>
        ''' Adds or overwrites a named parameter by name. Example: if the configuration already
        ''' holds PARENTID with value 3 and the input carries PARENTID with value 7, the existing
        ''' entry is changed to 7 with the new data type and no second entry is added. A null
        ''' configuration or parameter does nothing, and a missing parameter collection is created
        ''' first.
        ''' </summary>
        Private Sub AddNamedParameter(requestConfiguration As RequestConfigurationData, namedParameter As NamedParameter)
            If requestConfiguration Is Nothing Then Return
            If namedParameter Is Nothing Then Return

            If requestConfiguration.NamedParameters Is Nothing Then requestConfiguration.NamedParameters = New NamedParameters

            Dim paramToChange As NamedParameter = requestConfiguration.NamedParameters.TryGetItem(namedParameter.Name)
            If paramToChange Is Nothing Then
                paramToChange = New NamedParameter With {.Name = namedParameter.Name}
                requestConfiguration.NamedParameters.Add(paramToChange)
            End If

            paramToChange.DataType = namedParameter.DataType
            paramToChange.Value = namedParameter.Value
        End Sub

        Private Function CreateView(dataIn As DataQueryResult, precreatePartViewResult As Object) As TreePartView
            ' A precreated result is reused as is, and its stored view model is put back on the
            ' view. Otherwise the view model is built here on the calling thread with that
            ' thread's SynchronizationContext.
            Dim preView As PrecreatePartViewResult = TryCast(precreatePartViewResult, PrecreatePartViewResult)
            If preView IsNot Nothing Then
                preView.View.ViewModel = preView.ViewModel
                Return preView.View
            Else
                Dim appContext As ApplicationContext = GetSpecificAppContext()

                If String.IsNullOrEmpty(appContext.SubContext) AndAlso Not String.IsNullOrEmpty(ParentKey) Then
                    appContext.SubContext = ParentKey
                End If

                ' Handlers fill DataPart and DataPartViewModel on the args. Both are passed
                ' unchecked into the view model, so they stay Nothing when nobody handles the
                ' event.
                Dim ddEventArgs As New GetDataPartEventArgs
                RaiseEvent GetDataPart(Me, ddEventArgs)

                Dim viewModel As New TreePartViewModel( _
                            Me, MyMetadata, dataIn, ServiceGuid, appContext, ddEventArgs.DataPart, _
                            ddEventArgs.DataPartViewModel, SynchronizationContext.Current)

                Dim view As New TreePartView(Me)
                view.ViewModel = viewModel
                Return view
            End If
        End Function

        ''' <summary>
        ''' Stores handlers in the WPF routed event system instead of a delegate field, so
        ''' RaiseLoadingDoneEvent reaches subscribers here and on ancestor elements.
        ''' </summary>
        Custom Event LoadingDone As RoutedEventHandler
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
            Dim args = New RoutedEventArgs(LoadingDoneEvent)
            Me.RaiseEvent(args)
        End Sub

        ''' <summary>
        ''' Raised from InitializeView through the dispatcher, so subscribers run only after the new
        ''' view has been assigned as Content.
        ''' </summary>
        Public Event ViewInitialized As EventHandler Implements INavigationPartControl.ViewInitialized

        Private Sub RaiseViewInitialized()
            Dim e As New EventArgs
            RaiseEvent ViewInitialized(Me, e)
        End Sub

        Public Event ShouldParentUpdateButtonBar As ShouldParentUpdateButtonBarHandler Implements INavigationPartControl.ShouldParentUpdateButtonBar

        Public Sub RaiseShouldParentUpdateButtonBar(e As EventArgs)
            RaiseEvent ShouldParentUpdateButtonBar(Me, e)
        End Sub

        Public Event ShouldParentShowSearchControl As ShouldParentShowSearchControlHandler Implements INavigationPartControl.ShouldParentShowSearchControl

        Public Sub RaiseShouldParentShowSearchControl(e As EventArgs)
            RaiseEvent ShouldParentShowSearchControl(Me, e)
        End Sub

        Public Event GetDataPart As GetDataPartHandler Implements INavigationPartControl.GetDataPart

        ''' <summary>
        ''' Public entry so collaborators such as the view can ask the parent for the data part. It
        ''' raises the same event that CreateView and PrecreatePartViewAsync raise internally.
        ''' </summary>
        Public Sub RaiseGetDataPart(e As GetDataPartEventArgs)
            RaiseEvent GetDataPart(Me, e)
        End Sub

        Public Overrides ReadOnly Property CanEditProperties() As Boolean
            Get
                ' Option currently not supported
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Stops after the base initialisation when metadata is missing or the user lacks read
        ''' permission; in those cases images are not preloaded.
        ''' </summary>
        Public Overrides Sub Initialize()
            MyBase.Initialize()
            If Metadata Is Nothing Then Exit Sub
            If Not Metadata.HasReadPermission Then Exit Sub

            Dim baseService = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)

            PreloadImages()
        End Sub

        ''' <summary>
        ''' Tear-down order matters: ad-hoc filters are cleared on every field, the view is detached
        ''' from its view model before Content is dropped, and the function manager and host
        ''' references are cleared before the base release runs.
        ''' </summary>
        Public Overrides Sub Release()
            Dim baseService = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
            For Each field In MyMetadata.Fields
                field.AdHocFilter = Nothing
            Next
            If Content IsNot Nothing Then
                Dim treePartView = TryCast(Content, TreePartView)
                If treePartView IsNot Nothing Then
                    treePartView.ViewModel = Nothing
                End If
                Content = Nothing
            End If

            _applicationFunctionManager = Nothing
            Host = Nothing
            MyBase.Release()
        End Sub

        ''' <summary>
        ''' Logs and exits when there is no metadata. Otherwise it only constructs a
        ''' PartConfigurator for this control.
        ''' </summary>
        Public Overrides Sub OpenProperties()
            If Metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Exit Sub
            End If

            Dim configurator As New PartConfigurator(Me)

        End Sub

        ''' <summary>
        ''' Worker entry point for the base class. It ignores the high-resources flag and passes no
        ''' parent id, so the initial load requests the top level with an empty PARENTID value.
        ''' </summary>
        Protected Overrides Function LoadData(workerIn As WorkerIn, ByRef cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Object
            Return LoadData(cancellationToken, True, workerIn.DdParams, Nothing)
        End Function

        ''' <summary>
        ''' Returns Nothing without contacting the server when the core is not initialised,
        ''' cancellation is requested or metadata is missing. The cancellation token is checked once
        ''' before the request; the server call itself is not cancellable here.
        ''' </summary>
        Friend Overloads Function LoadData(cancellationToken As CancellationToken, ignoreHighResourcesFlag As Boolean, ddParams As DrilldownParameter, parentId As Object) As Object
            Dim dataQueryResult As DataQueryResult = Nothing
            Dim core = CoreFactory.GetCore()
            If core.IsInitialized AndAlso Not cancellationToken.IsCancellationRequested AndAlso Not cancellationToken.IsCancellationRequested AndAlso _
               MyMetadata IsNot Nothing Then
                Dim executeCascadeParts = False
                ' Each load starts again from a fetch factor of 100. InitializeView later raises
                ' the service's own factor to 999999 for the tree view.
                FetchFactor = 100 ' Wieder auf den Standardwert zurücksetzen

                Dim request = BuildRequestParams(MyMetadata.DataSourceFullName, ignoreHighResourcesFlag, ddParams, MyMetadata.DataSource, False)
                ' The parent-id parameter is added only when sub-nodes load on expand and the
                ' ParentIdFieldName names an existing field. Its value is formatted with that
                ' field's data type, and the parameter type is the field's extended type reduced
                ' to a simple type. Example: a parent id of 42 in an integer field yields a named
                ' parameter carrying the text "42"; a Nothing parent id yields the parameter with
                ' a Nothing value.
                If request IsNot Nothing AndAlso request.RequestConfiguration IsNot Nothing AndAlso MyMetadata.LoadSubNodesOnExpand AndAlso MyMetadata.Fields IsNot Nothing Then
                    ' Subnoten laden, hier auf Parameter {PARENTID} setzen (= Element, dessen Unterknoten ausgeklappt wurden)

                    Dim paramElement As FieldElement = MyMetadata.Fields.TryGetItem(MyMetadata.ParentIdFieldName)
                    If paramElement IsNot Nothing Then
                        Dim parentAsString As String = Nothing
                        If parentId IsNot Nothing Then
                            parentAsString = Utilities.Formatting.Format(parentId, paramElement.DataType, False)
                        End If
                        AddNamedParameter(request.RequestConfiguration, New NamedParameter(paramElement.Name, parentAsString, Utilities.Conversion.DataTypeExtendedToSimple(paramElement.DataType)))
                    End If
                End If
                ' The service receives the request before the server call, so it holds the request
                ' that produced the current data.
                SetRequestParamsToBasePartService(request)
                dataQueryResult = core.GetDataFromPart(MyMetadata.KeyValue, MyMetadata.DataSourceFullName, request, executeCascadeParts, GetSpecificAppContext)
            End If

            Return dataQueryResult
        End Function

        ''' <summary>
        ''' This control supports only the overload below, which waits for the load task; the
        ''' token-only overload throws.
        ''' </summary>
        Protected Overrides Function PrecreatePartViewAsync(cancellationToken As CancellationToken) As Task(Of Object)
            Throw New NotSupportedException
        End Function

        '# PRECREATE PARTIAL #######################################################################################
        Protected Overrides Async Function PrecreatePartViewAsync(loadDataAwaitable As Task(Of WorkerOut), cancellationToken As CancellationToken) As _
                                        Task(Of Object)
            ' Awaits the data load started by the base class. A result that is not a
            ' DataQueryResult becomes Nothing through TryCast and is still handed to the view
            ' model.
            Dim workerOut As WorkerOut = Await loadDataAwaitable
            Dim dataQueryResult As DataQueryResult = TryCast(workerOut.Data, DataQueryResult)

            Dim appContext As ApplicationContext = GetSpecificAppContext()
            If String.IsNullOrEmpty(appContext.SubContext) AndAlso Not String.IsNullOrEmpty(ParentKey) Then
                appContext.SubContext = ParentKey
            End If
            Dim ddEventArgs As New GetDataPartEventArgs
            RaiseEvent GetDataPart(Me, ddEventArgs)
            ' Captured before Task.Run, because inside the thread pool delegate
            ' SynchronizationContext.Current would not be the caller's context. The view model
            ' needs the caller's context to post back to it.
            Dim syncContext As SynchronizationContext = SynchronizationContext.Current

            ' Only the view model is built on the thread pool. The TreePartView is created after
            ' the await, back on the original context, because WPF controls must be created on
            ' their dispatcher thread.
            Dim viewModel As TreePartViewModel = Await Task.Run( _
                Function()
                    Return New TreePartViewModel( _
                        Me, MyMetadata, dataQueryResult, ServiceGuid, appContext, ddEventArgs.DataPart, _
                        ddEventArgs.DataPartViewModel, syncContext)
                End Function, cancellationToken)

            Dim view As New TreePartView(Me)
            view.ViewModel = viewModel

            ' The pair is read again by CreateView through InitializeView, which avoids building a
            ' second view model.
            Return New PrecreatePartViewResult With {.View = view, .ViewModel = viewModel}
        End Function

        ''' <summary>
        ''' Handles a finished partial reload. Results are used only when the worker was not
        ''' cancelled, reported no error, carried a DataQueryResult and the current Content is a
        ''' TreePartView. The existing view is not updated in place: a new view is built from the
        ''' result. With an error message in the result, Content becomes an ErrorGraphic and
        ''' LoadingDone is not raised.
        ''' </summary>
        Protected Overrides Sub UpdatePartialCompleted(workerOut As WorkerOut)
            TraceLog.Logger.LogWarning("UpdatePartialCompleted not implemented for listcontrol")

            Try
                If Not workerOut.CancelWorker AndAlso workerOut.Error Is Nothing Then
                    If TypeOf workerOut.Data Is DataQueryResult Then
                        Dim treeView As TreePartView = TryGetTreePartView()
                        If treeView IsNot Nothing Then
                            Dim dataQueryResult As DataQueryResult = DirectCast(workerOut.Data, DataQueryResult)

                            If Not String.IsNullOrEmpty(dataQueryResult.ErrorMessage) Then
                                Content = New ErrorGraphic(dataQueryResult.ErrorMessage)
                            Else
                                Data = dataQueryResult

                                ' The verbose trace writes only the first row, and only when at
                                ' least one row came back.
                                If Data.Rows.Count > 0 Then
                                    TraceLog.Logger.LogVerbose("UpdatePartialCompleted: DrilldownKey={0}, Data={1}", workerOut.DrillDownKey, DirectCast(workerOut.Data, DataQueryResult).Rows.Item(0).ToString)
                                End If

                                ' Passing Nothing as the precreate result makes CreateView build a
                                ' fresh view model synchronously.
                                Content = CreateView(TryCast(workerOut.Data, DataQueryResult), Nothing)
                                NotifyTitle()
                                RaiseLoadingDoneEvent()
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Protected Overrides Sub InitializeView(dataIn As Object)
            Throw New NotSupportedException
        End Sub

        ''' <summary>
        ''' Exits without a view when metadata is missing. In a preview, the BasePartService is left
        ''' untouched.
        ''' </summary>
        Protected Overrides Sub InitializeView(dataIn As Object, precreatePartViewResult As Object)
            If Metadata Is Nothing Then Exit Sub
            Dim view As TreePartView = CreateView(TryCast(dataIn, DataQueryResult), precreatePartViewResult)
            ' Failures while wiring the base service are logged, not rethrown, so the view is
            ' still shown even when no service is registered under ServiceGuid.
            Try
                If Not IsPreview Then
                    Dim baseService = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
                    If view.Items IsNot Nothing Then
                        baseService.SetSource(view.Items)
                    End If
                    ' A very large fetch factor lets the service fetch far more rows per request
                    ' than the default of 100 that LoadData sets.
                    baseService.FetchFactor = 999999
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex, "InitializeView")
            End Try
            Content = view
            ' Raising ViewInitialized at Loaded priority delays it until the dispatcher has
            ' handled layout and render work for the new Content.
            Me.Dispatcher.BeginInvoke(New Action(Sub() RaiseViewInitialized()), Windows.Threading.DispatcherPriority.Loaded)
        End Sub

        ''' <summary>
        ''' All work here is synchronous, and the method returns an already completed task. Any
        ''' exception is logged and swallowed, so callers awaiting it never see a failure.
        ''' </summary>
        Protected Overrides Function UpdateViewAsync(withData As Boolean, cancellationToken As CancellationToken, Optional ignoreHighResourcesFlag As Boolean = False, Optional deleteFilters As Boolean = False) As Task
            Try
                NotifyPropertyChanged("Title")

                Dim treeView As TreePartView = TryGetTreePartView()
                ' Without a current view, or when the view reports that it cannot be updated in
                ' place, the whole part is prepared again, including a new load and a new view.
                If treeView Is Nothing OrElse Not treeView.IsUpdatePossible() Then
                    ' Konnte nicht aktualisiert werden (aufgrund irgendwelcher Bedingungen) --> kompletten View neu erzeugen
                    Prepare(ignoreHighResourcesFlag)
                Else
                    ' Kann lediglich aktualisiert werden

                    If DisplayDataReplacementMessage() Then
                        ' Meldung anzeigen, dass der Part nicht geeignet (oder zur Verfügung) ist
                        Content = New Graphics.InfoGraphic(Metadata.DataReplacementMessage, "", Nothing, Nothing)
                        Return TaskUtils.Empty()
                    End If

                    ' With data, the view first gets UpdatePartialBefore and then a partial reload
                    ' is started with the metadata's drilldown. Without data, only the existing
                    ' view is refreshed and nothing is requested from the server.
                    If withData Then
                        treeView.UpdatePartialBefore()
                        UpdatePartial(New WorkerIn(ignoreHighResourcesFlag, Metadata.Drilldown))
                    Else
                        treeView.Refresh(withData)
                    End If
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex, "UpdateViewAsync")
            End Try
            Return TaskUtils.Empty()
        End Function

        Public Sub UpdateRequestFromView() Implements IDataSearchHandler.UpdateRequestFromView
            ' Fire-and-forget request for a reload with data from the data-search parent;
            ' VoidAwait discards the returned task.
            UpdateViewAsync(True, False, False).VoidAwait()
        End Sub

        ''' <summary>
        ''' Lets the view write its configuration before the part is saved. Errors are logged so
        ''' that saving can go on.
        ''' </summary>
        Protected Overrides Sub PrepareForSaving()
            Try
                Dim treeView As TreePartView = TryGetTreePartView()
                If treeView IsNot Nothing Then
                    treeView.SaveConfig()
                End If
            Catch ex As Exception
                TraceLog.Logger.LogError(ex, "PrepareForSaving")
            End Try
        End Sub

        ''' <summary>
        ''' Collects up to nine key fields: positions 1 to 9 of the data source's key definition are
        ''' looked up by name among the part's fields, and names with no matching field are skipped.
        ''' Example: if positions 1 and 2 name ID and PARENT and only ID is a field, the list holds
        ''' just ID. Returns Nothing, not an empty list, when metadata, fields or data source are
        ''' missing.
        ''' </summary>
        Protected Overrides Function GetKeyFields() As List(Of FieldElement)
            Dim keyFields As List(Of FieldElement) = Nothing

            If Metadata IsNot Nothing Then
                Dim treePart As RealTimeData.Common.TreePart = CType(Metadata, RealTimeData.Common.TreePart)

                If treePart.Fields IsNot Nothing AndAlso treePart.DataSource IsNot Nothing Then
                    keyFields = New List(Of FieldElement)

                    For i As Integer = 0 To 8
                        Dim keyField = treePart.Fields.TryGetItem(treePart.DataSource.GetKeyFieldValue(i + 1))
                        If keyField IsNot Nothing Then keyFields.Add(keyField)
                    Next
                End If
            End If

            Return keyFields
        End Function

        ''' <summary>
        ''' Returns Nothing when Content is anything else, such as an ErrorGraphic or an
        ''' InfoGraphic.
        ''' </summary>
        Private Function TryGetTreePartView() As TreePartView
            Dim treeView As TreePartView = TryCast(Content, TreePartView)

            Return treeView
        End Function

        Private Function TryGetTreePartViewModel() As TreePartViewModel
            Dim treeView As TreePartView = TryGetTreePartView()
            If treeView Is Nothing Then Return Nothing

            Return treeView.ViewModel
        End Function

        Public Property HasDataEditParent As Boolean Implements IDataSearchHandler.HasDataEditParent, INavigationPartControl.HasDataEditParent

        Public Property HasDataSearchParent As Boolean Implements IDataSearchHandler.HasDataSearchParent

        Public Property IsMultiSelect As Boolean Implements IDataSearchHandler.IsMultiSelect, INavigationPartControl.IsMultiSelect

        ''' <summary>
        ''' Without a tree view, a new default SelectionUnit is returned instead of Nothing, so
        ''' callers can read it without a null check.
        ''' </summary>
        Friend ReadOnly Property SelectionState() As SelectionUnit Implements IDataSearchHandler.SelectionState, INavigationPartControl.SelectionState
            Get
                Dim treeView As TreePartView = TryGetTreePartView()
                If treeView IsNot Nothing Then
                    Return treeView.SelectionState
                End If

                Dim selectionUnitResult As New SelectionUnit

                Return selectionUnitResult
            End Get
        End Property

        ''' <summary>
        ''' Returns the view model's list itself, not a copy, and Nothing when no view model exists.
        ''' </summary>
        Public Function GetSelectedRows() As List(Of RealTimeData.Common.Row) Implements IDataSearchHandler.GetSelectedRows, INavigationPartControl.GetSelectedRows
            Dim treeViewModel As TreePartViewModel = TryGetTreePartViewModel()
            If treeViewModel IsNot Nothing Then
                Return treeViewModel.SelectedItems
            End If

            Return Nothing
        End Function

        ''' <summary>
        ''' Returns False without touching the view for a missing view, a null dictionary or an
        ''' empty dictionary; otherwise the view's manual selection decides.
        ''' </summary>
        Public Function SelectRow(values As Dictionary(Of String, String)) As Boolean Implements IDataSearchHandler.SelectRow
            Dim treeView As TreePartView = TryGetTreePartView()
            If treeView Is Nothing Then Return False
            If values Is Nothing Then Return False
            If values.Count = 0 Then Return False

            Return treeView.SelectItemManual(values)
        End Function

        Public Event AcceptSelectedRow As AcceptSelectedRowHandler Implements IDataSearchHandler.AcceptSelectedRow, INavigationPartControl.AcceptSelectedRow

        ''' <summary>
        ''' The handled flag is copied back from the event args after all handlers have run, so the
        ''' last handler that set Handled decides the outcome. With no subscribers, it becomes the
        ''' args default.
        ''' </summary>
        Public Sub RaiseAcceptSelectedRow(row As DataContainer, ByRef handled As Boolean) Implements IDataSearchHandler.RaiseAcceptSelectedRow, INavigationPartControl.RaiseAcceptSelectedRow
            Dim e As New AcceptSelectedRowEventArgs With {.Row = row}
            RaiseEvent AcceptSelectedRow(Me, e)
            handled = e.Handled
        End Sub

        Public Event CanAcceptRowWithEnter As CanAcceptRowWithEnterHandler Implements IDataSearchHandler.CanAcceptRowWithEnter, INavigationPartControl.CanAcceptRowWithEnter

        Public Sub RaiseCanAcceptRowWithEnter(e As CanAcceptRowWithEnterEventArgs) Implements IDataSearchHandler.RaiseCanAcceptRowWithEnter, INavigationPartControl.RaiseCanAcceptRowWithEnter
            RaiseEvent CanAcceptRowWithEnter(Me, e)
        End Sub

        Public Event MacroCommandViaDataEditEvent As MacroCommandViaDataEditEventHandler Implements INavigationPartControl.MacroCommandViaDataEditEvent

        '# LOADSINGLERECORD #######################################################################################
        Friend Function LoadSingleRecord(primKeySegments As RealTimeData.Common.NamedParameters) As DataQueryResult
            Dim dataQueryResult As DataQueryResult = Nothing
            Dim core = CoreFactory.GetCore()
            If core.IsInitialized Then
                Dim request = BuildRequestParams(MyMetadata.DataSourceFullName, True, Nothing, MyMetadata.DataSource, True)

                request.RequestConfiguration.Filters = New RealTimeData.Common.FieldFilters

                For Each primKeySegment In primKeySegments
                    Dim filter = New FieldFilter With {.FieldName = primKeySegment.Name, .FilterType = Enumerations.FilterType.Equal, .FilterValue1 = primKeySegment.Value, .IsFilterActive = True}
                    request.RequestConfiguration.Filters.Add(filter)
                Next

                If request.RequestConfiguration.NamedParameters Is Nothing Then
                    request.RequestConfiguration.NamedParameters = New NamedParameters
                End If

                request.RequestConfiguration.NamedParameters.Add( _
                    New NamedParameter() With {.Name = "SingleRecord", .DataType = Enumerations.DataTypeSimple.Integer, .Value = "-1"})
                ' (Nur einzelnen Datensatz holen)
                dataQueryResult = core.GetDataFromPart(MyMetadata.KeyValue, MyMetadata.DataSourceFullName, request, False, GetSpecificAppContext)
            End If

            Return dataQueryResult
        End Function

        '# Methoden die vom Parent-Control aufgerufen werden #######################################################################################

        Public Sub NotifyRefreshData() _
            Implements INavigationPartControl.NotifyRefreshData
            ' The parameterless overload refreshes with removeSelIfSelItemNotFound False and
            ' useAsync True.
            NotifyRefreshData(False, True)
        End Sub

        Public Sub NotifyRefreshData(removeSelIfSelItemNotFound As Boolean, useAsync As Boolean) _
            Implements INavigationPartControl.NotifyRefreshData
            Dim viewModel As TreePartViewModel = TryGetTreePartViewModel()
            If viewModel Is Nothing Then Return

            ' Clearing NewRow first means a row still pending as new is not carried into the
            ' refreshed data.
            viewModel.NewRow = Nothing

            If useAsync Then
                viewModel.RefreshData(removeSelIfSelItemNotFound)
            Else
                viewModel.RefreshData(removeSelIfSelItemNotFound)
            End If
        End Sub

        Public Sub NotifyUpdateSelectedItem(primKeySegments As RealTimeData.Common.NamedParameters) Implements IDataSearchHandler.NotifyUpdateSelectedItem, INavigationPartControl.NotifyUpdateSelectedItem
            Dim treeView As TreePartView = TryGetTreePartView()
            If treeView Is Nothing Then Return
            If treeView.ViewModel Is Nothing Then Return

            ' Only read-only trees are reloaded from the server after a save. Editable trees are
            ' left as they are, as the trace messages state. The view is updated only when exactly
            ' one row comes back; an error message is logged and no row or several rows are
            ' ignored.
            If treeView.ViewModel.IsEditingAllowed Then
                TraceLog.Logger.LogVerbose("Eine schreibender Baum muss nicht mehr aktualisiert werden, da die Daten immer aktuell sind.")
            Else
                TraceLog.Logger.LogVerbose("Eine schreibgeschützter Baum muss aktualisiert werden, wenn die Daten gespeichert worden sind.")
                Dim dataQueryResult As DataQueryResult = LoadSingleRecord(primKeySegments)
                If dataQueryResult IsNot Nothing Then
                    If Not String.IsNullOrEmpty(dataQueryResult.ErrorMessage) Then
                        TraceLog.Logger.LogError(dataQueryResult.ErrorMessage)
                    Else
                        If dataQueryResult.Rows IsNot Nothing AndAlso dataQueryResult.Rows.Count = 1 Then
                            treeView.UpdateSelectedItem(dataQueryResult, primKeySegments)
                        End If
                    End If
                End If
            End If
        End Sub

        Public Sub NotifyDiscardSelectedItem(primKeySegments As RealTimeData.Common.NamedParameters) Implements IDataSearchHandler.NotifyDiscardSelectedItem, INavigationPartControl.NotifyDiscardSelectedItem
            Dim viewModel As TreePartViewModel = TryGetTreePartViewModel()
            If viewModel Is Nothing Then Return
            ' Nothing is passed as the first argument, so only the key segments identify the item
            ' to discard.
            viewModel.DiscardSelectedItem(Nothing, primKeySegments)
        End Sub

        ''' <summary>
        ''' Uses the same single-record load as NotifyUpdateSelectedItem but also logs why nothing
        ''' was inserted: no view, no view model, no result, an error message, or a row count other
        ''' than one.
        ''' </summary>
        Public Sub NotifyInsertNewItem(primKeySegments As RealTimeData.Common.NamedParameters) Implements IDataSearchHandler.NotifyInsertNewItem, INavigationPartControl.NotifyInsertNewItem
            Dim treeView As TreePartView = TryCast(Content, TreePartView)
            If treeView Is Nothing Then
                TraceLog.Logger.LogWarning("Current Content is no TreePartView")
                Return
            End If

            If treeView.ViewModel Is Nothing Then
                TraceLog.Logger.LogWarning("ViewModel of TreePartView is empty")
                Return
            End If

            Dim dataQueryResult = LoadSingleRecord(primKeySegments)
            If dataQueryResult IsNot Nothing Then
                If Not String.IsNullOrEmpty(dataQueryResult.ErrorMessage) Then
                    TraceLog.Logger.LogError(dataQueryResult.ErrorMessage)
                Else
                    If dataQueryResult.Rows IsNot Nothing AndAlso dataQueryResult.Rows.Count = 1 Then
                        treeView.InsertNewItemManual(dataQueryResult)
                    Else
                        TraceLog.Logger.LogWarning("Invalid Data received from LoadSingleRecord")
                    End If
                End If
            Else
                TraceLog.Logger.LogWarning("No Data received from LoadSingleRecord")
            End If
        End Sub

        Public Sub NotifyItemDeleted(primKeySegments As RealTimeData.Common.NamedParameters) Implements IDataSearchHandler.NotifyItemDeleted, INavigationPartControl.NotifyItemDeleted
            Dim treeView As TreePartView = TryGetTreePartView()
            If treeView Is Nothing Then Return
            ' The key segments are not passed on; DeleteItemManual is called without arguments.
            treeView.DeleteItemManual()
        End Sub

        Public Sub NotifyGotoField(fieldName As String, ByRef handled As Boolean) Implements IDataSearchHandler.NotifyGotoField, INavigationPartControl.NotifyGotoField
            Dim treeView As TreePartView = TryGetTreePartView()
            If treeView Is Nothing Then Return
            ' The view sets handled, so the caller can tell whether the field was found in the
            ' tree.
            treeView.NotifyGotoField(fieldName, handled)
        End Sub

        Public Function NotifySelectItem(row As DataContainer, silent As Boolean) As Boolean Implements IDataSearchHandler.NotifySelectItem, INavigationPartControl.NotifySelectItem
            Dim treeView As TreePartView = TryGetTreePartView()
            If treeView Is Nothing Then Return False

            ' Returns False when no view exists; otherwise the view's result for the row is
            ' returned, with silent passed through.
            Return treeView.SelectItemManual(row, silent)
        End Function

        Friend Sub EditDataLoadedWithoutChanges() Implements INavigationPartControl.EditDataLoadedWithoutChanges
            Dim treeViewModel As TreePartViewModel = TryGetTreePartViewModel()
            If treeViewModel Is Nothing Then Return
            treeViewModel.EditDataLoadedWithoutChanges()
        End Sub

        Friend Function GetHeaderHeight() As Double Implements INavigationPartControl.GetHeaderHeight
            ' Fixed total of 48 device-independent pixels; it does not measure the actual header.
            Return 28 + 20  'MainView.HeaderHeight + MainView.SearchHeaderHeight
        End Function

        ''' <summary>
        ''' True means only that a view existed to receive the function name, not that the function
        ''' ran.
        ''' </summary>
        Friend Function ExecuteMenuFunction(functionName As String) As Boolean Implements INavigationPartControl.ExecuteMenuFunction
            Dim treeView As TreePartView = TryGetTreePartView()
            If treeView IsNot Nothing Then
                treeView.ExecuteMenuFunction(functionName)
                Return True
            End If

            Return False
        End Function

        Friend Sub UpdateNavControlConfigButtons(modelButton As ButtonBar2.Button, searchCtlVisible As Boolean) Implements INavigationPartControl.UpdateNavControlConfigButtons
            Dim treeViewModel As TreePartViewModel = TryGetTreePartViewModel()
            If treeViewModel Is Nothing Then Return

            ' The tree reuses the list-style configuration button update of its view model.
            treeViewModel.UpdateListConfigButtons(modelButton, searchCtlVisible)
        End Sub

        ''' <summary>
        ''' Macro callbacks are forwarded to the view model. When no view exists, the callback is
        ''' dropped without notice.
        ''' </summary>
        Public Sub NavigationPartMacroCallback(args As MacroInterpreter.MacroCallbackArgs, index As Integer) Implements INavigationPartControl.NavigationPartMacroCallback
            Dim treeViewModel As TreePartViewModel = TryGetTreePartViewModel()
            If treeViewModel Is Nothing Then Return
            treeViewModel.NavigationPartMacroCallback(args, index)
        End Sub

        Public Sub NavigationSelectionMacroCallback(args As MacroInterpreter.MacroCallbackArgs, macroFieldname As String) Implements INavigationPartControl.NavigationSelectionMacroCallback
            Dim treeViewModel As TreePartViewModel = TryGetTreePartViewModel()
            If treeViewModel Is Nothing Then Return
            treeViewModel.NavigationSelectionMacroCallback(args, macroFieldname)
        End Sub

        ''' <summary>
        ''' Current Request must be stored via RequestParams Property
        ''' </summary>
        Public Sub ClearViewForCaching()
            ' A pending preparation is cancelled first, so it does not install a view after
            ' Content has been cleared for caching.
            CancelPrepare()

            Content = Nothing
        End Sub

        ''' <summary>
        ''' Carries the view and view model built in PrecreatePartViewAsync to CreateView, which
        ''' receives it as a plain Object and recognises it through TryCast.
        ''' </summary>
        Private Class PrecreatePartViewResult
            Public View As TreePartView
            Public ViewModel As TreePartViewModel
        End Class

    End Class

End Namespace
