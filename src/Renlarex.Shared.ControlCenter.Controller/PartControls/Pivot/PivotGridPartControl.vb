' Loads pivot data for a part on a background task and shows either a PivotView or an info or
' error graphic in its place. UpdateViewAsync and Prepare first compare the part's
' $DataSourceIndex parameter with the stored index. That comparison decides whether metadata is
' reloaded, and then an update starts. The worker override runs LoadData through Task.Run.
' LoadData resolves the data source, saves the configuration under a lock and asks the real-time
' core for a DataQueryResult. InitializeView and UpdatePartialCompleted check that result in the
' same order: server error, pending single refresh, too much data. Only a result that passes all
' three checks is stored in Data and given a new PivotView. _view, _selectedDataSourceIndex and
' the NeedsSingleRefresh flag on the metadata carry state between these calls.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Linq
Imports System.Threading
Imports System.Threading.Tasks
Imports System.Windows
Imports Renlarex.Core.Data
Imports Renlarex.Core.SystemUtilities
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Pivot.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Replacement
Imports Renlarex.Shared.ControlCenter.Export
Imports Renlarex.Shared.Core
Imports Renlarex.Shared.Core.Utility
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations

Namespace PartControls.Pivot
''' <summary>
''' Part control that presents a PivotPart, with MyMetadata as its typed view of the base Metadata.
''' </summary>
Public Class PivotGridPartControl
    Inherits PartControlBase


#Region "Fields"
    ''' <summary>
    ''' Serialises SaveConfigurationWithoutUI, so parallel LoadData calls on pool threads save the
    ''' configuration one after another.
    ''' </summary>
    Private ReadOnly _lockServerRequests As New Object()
    Private _view As PivotView
    ''' <summary>
    ''' Index into MyMetadata.DataSourceReferences; -1 when the part has no $DataSourceIndex
    ''' parameter.
    ''' </summary>
    Private _selectedDataSourceIndex As Short
    ''' <summary>
    ''' Dialog name passed to CallApplicationDialogPivot when the user asks for a filter.
    ''' </summary>
    Private _selectionForm As String
    Private _selectionFormAddin As String
    Private _selectionFormMethod As String
    Private _applicationFunctionManager As ApplicationFunctionManager = Nothing
    ''' <summary>
    ''' Mirrors HasMoreData of the most recent result that InitializeView or UpdatePartialCompleted
    ''' stored.
    ''' </summary>
    Private _MoreRecordsToFetch As Boolean
    ''' <summary>
    ''' Starts True, so the first Prepare reloads metadata unless the parameter matches the stored
    ''' index.
    ''' </summary>
    Private _DataSourceChanged As Boolean = True
    ''' <summary>
    ''' Backing value for IsLicenseAvailable, which is handed to each new PivotView.
    ''' </summary>
    Private _IsLicenseAvailable As Boolean

#End Region

#Region "Add WhereClause"

    Private Property MoreRecordsToFetch As Boolean
        Get
            Return _MoreRecordsToFetch
        End Get
        Set(ByVal value As Boolean)
            _MoreRecordsToFetch = value
        End Set
    End Property

    Private Property DataSourceChanged As Boolean
        Get
            Return _DataSourceChanged
        End Get
        Set(ByVal value As Boolean)
            _DataSourceChanged = value
        End Set
    End Property


#End Region


#Region "Constructors"


    ''' <summary>
    ''' Initializes a new instance of the <see cref="PivotGridPartControl"/> class.
    ''' </summary>
    ''' <param name="host">The host.</param>
    ''' <param name="metadata">The metadata.</param>
    ''' <param name="isPreview">if set to <c>true</c> [is preview].</param>
    Public Sub New(host As IHost, metadata As Part, isPreview As Boolean)
        MyBase.New(host, metadata, isPreview)

        ' TryGetItem only tests for the parameter and GetItemEx then reads it. Without the
        ' parameter the index is -1, and no reference matches it unless one really has index -1.
        ' In that case LoadData stops with Nothing.
        If metadata IsNot Nothing AndAlso metadata.NamedParameters IsNot Nothing AndAlso metadata.NamedParameters.TryGetItem("$DataSourceIndex") IsNot Nothing Then
            Me._selectedDataSourceIndex = CType(metadata.NamedParameters.GetItemEx("$DataSourceIndex").Value, Short)
        Else
            Me._selectedDataSourceIndex = -1
        End If

        If metadata IsNot Nothing AndAlso metadata.NamedParameters IsNot Nothing AndAlso metadata.NamedParameters.TryGetItem("$SelectionForm") IsNot Nothing Then
            _selectionForm = metadata.NamedParameters.GetItemEx("$SelectionForm").Value
        End If

        If metadata IsNot Nothing AndAlso metadata.NamedParameters IsNot Nothing AndAlso metadata.NamedParameters.TryGetItem("$SelectionFormAddIn") IsNot Nothing Then
            _selectionFormAddin = metadata.NamedParameters.GetItemEx("$SelectionFormAddIn").Value
        End If

        If metadata IsNot Nothing AndAlso metadata.NamedParameters IsNot Nothing AndAlso metadata.NamedParameters.TryGetItem("$SelectionFormMethod") IsNot Nothing Then
            _selectionFormMethod = metadata.NamedParameters.GetItemEx("$SelectionFormMethod").Value
        End If

        ' Created once per control and exposed through AppFunctionmanager, so the view and the
        ' selection form share one manager.
        _applicationFunctionManager = New ApplicationFunctionManager(host)
    End Sub

#End Region

#Region "InitializeView"

    ''' <summary>
    ''' Prepare View
    ''' </summary>
    ''' <param name="dataIn">The data in.</param>
    Protected Overrides Sub InitializeView(dataIn As Object)
        ' With dataIn Nothing the checks below are skipped and a fresh view is built over whatever
        ' Data already holds.
        If Metadata Is Nothing Then
            Return
        End If

        If dataIn IsNot Nothing Then
            Dim dataQueryResult = DirectCast(dataIn, DataQueryResult)
            ' Service supports paging, datatable may be empty!!!
            ' DataSet nur verarbeiten, wenn ein Fehler vorhanden oder Data Rows existieren, sonst leeres Ergebnis
            MoreRecordsToFetch = dataQueryResult.HasMoreData

            ' A server error wins over every other state; no view is built and Data keeps its old
            ' value.
            If Not String.IsNullOrEmpty(dataQueryResult.ErrorMessage) Then
                ' vom Server wurde eine Fehlermeldung geliefert
                Me.Content = New ErrorGraphic(dataQueryResult.ErrorMessage)
                Return
            End If

            ' Shows the refresh prompt once. Example: Rows Nothing, result flag True, metadata
            ' flag False gives the prompt and sets the metadata flag. On the next pass the
            ' condition is False and the result is processed.
            If dataQueryResult.Rows Is Nothing AndAlso dataQueryResult.NeedsSingleRefresh AndAlso Not MyMetadata.NeedsSingleRefresh Then
                Me.Content = New InfoGraphic(My.Resources.ResourceManager.GetString("SingleRefreshMessage",
                Global.System.Globalization.CultureInfo.CurrentCulture), My.Resources.Refresh, Sub(x) OnUpdate(x), Nothing)
                MyMetadata.NeedsSingleRefresh = True
                Return
            End If

            ' Any result with more data pending is rejected as a whole rather than shown
            ' partially; the button opens the selection form through OnSetFilter.
            If MoreRecordsToFetch Then
                Me.Content = New InfoGraphic(My.Resources.ResourceManager.GetString("TooMuchDataPivot",
                Global.System.Globalization.CultureInfo.CurrentCulture), My.Resources.ResourceManager.GetString("SetFilter",
                Global.System.Globalization.CultureInfo.CurrentCulture), Sub(x) OnSetFilter(x), Nothing)
                Return
            End If

            ' Only raises the metadata flag to True; a result with False never clears it.
            If Not MyMetadata.NeedsSingleRefresh AndAlso dataQueryResult.NeedsSingleRefresh Then
                MyMetadata.NeedsSingleRefresh = dataQueryResult.NeedsSingleRefresh
            End If

            Me.Data = dataQueryResult
            ' Clears only the local reference; Data still holds the result.
            dataQueryResult = Nothing
        End If

        ' Detaching the old view's DataContext before dropping it keeps it from staying bound to
        ' this control.
        If _view IsNot Nothing Then
            _view.DataContext = Nothing
            _view = Nothing
        End If

        ' A new view is created on every initialisation instead of refreshing the old one.
        _view = New PivotView(Me, IsLicenseAvailable)
        ' Preview instances leave the shared service untouched; otherwise its FetchFactor is
        ' aligned with this part's before the view is shown.
        If Not Me.IsPreview Then
            Dim service As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(Me.ServiceGuid)
            If service IsNot Nothing AndAlso service.FetchFactor <> Me.FetchFactor Then
                service.FetchFactor = Me.FetchFactor
            End If
        End If

        Me.Content = _view
    End Sub

#End Region

#Region "LoadData"

    ''' <summary>
    ''' Runs on a pool thread. Returns Nothing when metadata is missing, cancellation is requested,
    ''' the core is not initialised, or the data source key or instance cannot be resolved.
    ''' UpdatePartialCompleted then leaves the content unchanged.
    ''' </summary>
    Protected Overrides Function LoadData(workerIn As WorkerIn, ByRef cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Object
        If Metadata Is Nothing Then
            ' Metadaten müssen vorhanden sein
            TraceLog.Logger.[Error]("Die Metadaten sind ungültig.")
            Return Nothing
        End If

        Dim dataQueryResult As DataQueryResult = Nothing
        ' Cancellation is checked before and after each step that may be slow, so a cancelled
        ' update skips the server call.
        If Not cancellationToken.IsCancellationRequested Then
            Dim realTimeDataCore = CoreFactory.GetCore()
            If realTimeDataCore.IsInitialized AndAlso Not cancellationToken.IsCancellationRequested Then
                ' Sperre, bis die aktuelle Konfiguration gespeichert wurde, um zu verhindern, dass 
                ' zwei parallele Serveraufrufe die Konfiguration mehrfach speichern wollen!
                SyncLock _lockServerRequests
                    ' die Konfiguration in der Session des Framework Servers ablegen, damit NeedsServerConfiguration anschliessend auch synchron ist!
                    SaveConfigurationWithoutUI(realTimeDataCore)
                End SyncLock

                If Not cancellationToken.IsCancellationRequested Then
                    ' get key of selected data source
                    Dim datasourceKey As String = Me.GetSelectedDataSourceKey()
                    If String.IsNullOrWhiteSpace(datasourceKey) Then
                        Return Nothing
                        ' data read will lead to a critical error, no need to build request below!
                    End If

                    ' get instance of selected data source
                    Dim datasource = Me.GetSelectedDataSource(datasourceKey)
                    If datasource Is Nothing Then
                        Return Nothing
                        ' data read will lead to a critical error, no need to build request below!
                    End If

                    ' Passed to GetDataFromPart below; it is always False in this method.
                    Dim forceDataReload = False

                    ' The last argument passes False to BuildRequestParams.
                    Dim myRequestParams = BuildRequestParams(datasourceKey, workerIn.IgnoreHighResourcesFlag, workerIn.DdParams, datasource, False)
                    Dim ListFieldToRemove As New List(Of String)
                    ' Lookup fields stay in the metadata but are removed by name from the
                    ' request's PartFields, so the server is not asked for them.
                    For Each F As PivotPartField In MyMetadata.Fields
                        If F.Type = PivotPartFieldType.Lookup Then
                            ListFieldToRemove.Add(F.Name)
                        End If
                    Next
                    For Each FieldName As String In ListFieldToRemove
                        myRequestParams.RequestConfiguration.PartFields.Remove(FieldName)
                    Next
                    ' The part key, data source key, trimmed request and app context together form
                    ' the single server query; its result goes back unchanged.
                    dataQueryResult = realTimeDataCore.GetDataFromPart(MyMetadata.KeyValue, datasourceKey, myRequestParams, forceDataReload, GetSpecificAppContext())

                End If
            End If
        End If

        Return dataQueryResult
    End Function

#End Region

#Region "Master Details GetCurrentFocusedRowObject"


    ''' <summary>
    ''' Master Details
    ''' </summary>
    ''' <returns>Master Detail Parameter</returns>
    Public Overrides Function GetMasterDetailParameters() As NamedParameters
        ' Master-detail consumers receive the part's own named parameters, $DataSourceIndex and
        ' the selection form entries included.
        If Metadata Is Nothing Then Return Nothing
        Return Metadata.NamedParameters
    End Function

#End Region

#Region "UpdatePartial"

    ''' <summary>
    ''' Updates the partial asynchronously.
    ''' </summary>
    ''' <param name="workerIn">The worker in.</param>
    ''' <param name="cancellationToken">The cancellation token.</param>
    ''' <param name="progress">The progress.</param>
    ''' <param name="debugInfo">The debug information.</param>
    ''' <returns></returns>
    <DebuggerStepThrough()>
    Protected Overrides Function UpdatePartialDoWorkWithDebugInfoAsync(workerIn As WorkerIn,
            cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress), debugInfo As String) As Task(Of Tuple(Of Object, String))
        ' Pairs LoadData's result with debugInfo untouched. Passing the token to Task.Run means a
        ' token already cancelled before the task starts cancels the task without calling
        ' LoadData.
        Return Task.Run(Function() Tuple.Create(LoadData(workerIn, cancellationToken, progress), debugInfo), cancellationToken)
    End Function

    ''' <summary>
    ''' Updates the partial completed.
    ''' </summary>
    ''' <param name="workerOut">The worker out.</param>
    Protected Overrides Sub UpdatePartialCompleted(workerOut As PartControlBase.WorkerOut)
        Try
            ' Results are dropped when the worker was cancelled or failed, or when the content is
            ' not a PivotView, for example while an info graphic is shown. UpdateViewAsync routes
            ' those cases to Prepare instead.
            If workerOut.CancelWorker OrElse workerOut.[Error] IsNot Nothing OrElse workerOut.Data Is Nothing OrElse Not TypeOf Me.Content Is PivotView Then
                Return
            End If

            Dim dataQueryResult As DataQueryResult = CType(workerOut.Data, DataQueryResult)

            ' Same order of checks as InitializeView: error, single refresh, too much data.
            If Not String.IsNullOrEmpty(dataQueryResult.ErrorMessage) Then
                ' vom Server wurde eine Fehlermeldung geliefert
                Me.Content = New ErrorGraphic(dataQueryResult.ErrorMessage)
                Return
            End If

            If dataQueryResult.Rows Is Nothing AndAlso dataQueryResult.NeedsSingleRefresh AndAlso Not MyMetadata.NeedsSingleRefresh Then
                Me.Content = New InfoGraphic(My.Resources.ResourceManager.GetString("SingleRefreshMessage",
                Global.System.Globalization.CultureInfo.CurrentCulture), My.Resources.Refresh, Sub(x) OnUpdate(x), Nothing)
                MyMetadata.NeedsSingleRefresh = True
                Return
            End If

            If dataQueryResult.HasMoreData Then
                Me.Content = New InfoGraphic(My.Resources.ResourceManager.GetString("TooMuchDataPivot",
                Global.System.Globalization.CultureInfo.CurrentCulture), My.Resources.ResourceManager.GetString("SetFilter",
                Global.System.Globalization.CultureInfo.CurrentCulture), Sub(x) OnSetFilter(x), Nothing)
                Return
            End If

            If Not MyMetadata.NeedsSingleRefresh AndAlso dataQueryResult.NeedsSingleRefresh Then
                MyMetadata.NeedsSingleRefresh = dataQueryResult.NeedsSingleRefresh
            End If

            ' Reached only when HasMoreData is False, so False is what gets stored here.
            MoreRecordsToFetch = dataQueryResult.HasMoreData
            Me.Data = dataQueryResult

            ' Same replacement as in InitializeView: the old view is unbound, then a new one takes
            ' the current Data.
            If _view IsNot Nothing Then
                _view.DataContext = Nothing
                _view = Nothing
            End If

            _view = New PivotView(Me, IsLicenseAvailable)

            Me.Content = _view
            ' Listeners learn of the new title first; then LoadingDone bubbles up from this
            ' control.
            NotifyTitle()
            RaiseLoadingDoneEvent()


        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "UpdateView"

    ''' <summary>
    ''' Update view with the data depending on the filter criteria
    ''' </summary>
    ''' <param name="withData">if set to <c>true</c> [with data].</param>
    Protected Overrides Function UpdateViewAsync(withData As Boolean, cancellationToken As CancellationToken, Optional ignoreHighResourcesFlag As Boolean = False, Optional deleteFilters As Boolean = False) As Task
        ' Every path returns a completed task. The update started by UpdatePartial is not awaited
        ' here, and exceptions are logged, not passed on.
        Try
            ' Raised on each call, even when no data is loaded afterwards.
            NotifyPropertyChanged("Title")

            ' Without a live PivotView there is nothing to update, so the whole part is prepared
            ' again.
            If Not TypeOf Me.Content Is PivotView Then
                Prepare(ignoreHighResourcesFlag)
                Return TaskUtils.Empty()
            End If

            ' The view itself decides whether a partial update can be applied; if not, the part is
            ' prepared again.
            If Not _view.IsUpdatePossible() Then
                Prepare(ignoreHighResourcesFlag)
                Return TaskUtils.Empty()
            End If

            ' A replacement message takes over the content, and no data is requested.
            If DisplayDataReplacementMessage() Then
                Content = New InfoGraphic(Metadata.DataReplacementMessage, "", Nothing, Nothing)
                Return TaskUtils.Empty()
            End If

            ' With withData False the title notification above is the only effect.
            If Not withData Then
                Return TaskUtils.Empty()
            End If

            ' Lets the view prepare before the new data arrives.
            _view.UpdatePartialBefore()

            ' Same index comparison as Prepare. Example: stored 0 and parameter 1 give
            ' DataSourceChanged True, and the stored index becomes 1. Here the value is read with
            ' TryGetItem, while the constructor uses GetItemEx.
            DataSourceChanged = True
            If MyMetadata IsNot Nothing AndAlso MyMetadata.NamedParameters IsNot Nothing AndAlso MyMetadata.NamedParameters.TryGetItem("$DataSourceIndex") IsNot Nothing Then

                If _selectedDataSourceIndex = CType(MyMetadata.NamedParameters.TryGetItem("$DataSourceIndex").Value, Short) Then
                    DataSourceChanged = False
                End If

                _selectedDataSourceIndex = CType(MyMetadata.NamedParameters.TryGetItem("$DataSourceIndex").Value, Short)

            End If

            ' begin a partial update
            UpdatePartial(New WorkerIn(ignoreHighResourcesFlag, Metadata.Drilldown))
        Catch ex As Exception
            ' Only the message is logged; the caller sees a normal completed task.
            TraceLog.Logger.[Error](ex.Message)
        End Try

        Return TaskUtils.Empty()
    End Function

#End Region

#Region "SwitchView"

    ''' <summary>
    ''' switch from chart data to table data and vice versa
    ''' </summary>
    Public Overrides Sub SwitchView()
        ' Content that is not a PivotView makes the cast throw; the exception is caught and logged
        ' below.
        If Me.Content Is Nothing Then
            Return
        End If

        Try
            DirectCast(Me.Content, PivotView).SwitchView()
        Catch ex As Exception
            TraceLog.Logger.[Error](ex.Message)
        End Try
    End Sub

#End Region

#Region "Selection Form"

    Public Sub CallSelectionForm()
        Try
            ' Opens the configured dialog with the part's named parameters, so the dialog can
            ' change the filter values there.
            _applicationFunctionManager.CallApplicationDialogPivot(_selectionForm, MyMetadata.NamedParameters)
        Catch ex As Exception
            TraceLog.Logger.[Error](ex.Message)
        End Try
    End Sub

#End Region

#Region "LoadingDone Event"

    ''' <summary>
    ''' Bubbling routed event, so ancestor elements can handle LoadingDone without a reference to
    ''' this control.
    ''' </summary>
    Public Shared ReadOnly LoadingDoneEvent As RoutedEvent = EventManager.RegisterRoutedEvent("LoadingDone", RoutingStrategy.Bubble,
        GetType(RoutedEventHandler), GetType(PivotGridPartControl))

    Public Custom Event LoadingDone As RoutedEventHandler
        AddHandler(ByVal value As RoutedEventHandler)
            Me.AddHandler(LoadingDoneEvent, value)
        End AddHandler
        RemoveHandler(ByVal value As RoutedEventHandler)
            Me.RemoveHandler(LoadingDoneEvent, value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As RoutedEventArgs)
            Me.RaiseEvent(e)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Raised only after a successful partial update has installed a new view.
    ''' </summary>
    Private Sub RaiseLoadingDoneEvent()
        Dim newEventArgs = New RoutedEventArgs(LoadingDoneEvent)
        Me.RaiseEvent(newEventArgs)
    End Sub


#End Region

#Region "OnSetFilter"

    ''' <summary>
    ''' Calls the Filter Dialog from Framework Server
    ''' </summary>
    Private Sub OnSetFilter(parametersIn As Object)
        ' parametersIn from the info graphic button is ignored.
        CallSelectionForm()
    End Sub

#End Region


#Region "PrepareForSaving"


    ''' <summary>
    '''  Bevor die Part Configuration zum Server geschickt wird, Default_Sort_Order auf ColumnListIndex setzen !
    ''' </summary>
    Protected Overrides Sub PrepareForSaving()
        ' Before the configuration is sent, the view writes its type, subtype and grid column
        ' widths back. Without a view nothing is written.
        If _view IsNot Nothing Then
            _view.ApplyTypeAndSubType()

            _view.ApplyGridColumnWidth()
        End If
    End Sub

#End Region

#Region "OpenProperties"

    ''' <summary>
    ''' Opens a dialog where the properties of the part can be modified
    ''' </summary>
    Public Overrides Sub OpenProperties()

    End Sub

#End Region

#Region "Prepare"

    ''' <summary>
    ''' Sets ReloadMetadataOnPrepare from the index comparison before the base Prepare runs.
    ''' Example: stored 2, parameter 2 means no reload. Parameter 3 means reload, and 3 is stored.
    ''' With no parameter DataSourceChanged stays True, so metadata is always reloaded.
    ''' </summary>
    Public Overrides Sub Prepare(Optional ignoreHighResourcesFlag As Boolean = False)
        DataSourceChanged = True

        If MyMetadata IsNot Nothing AndAlso MyMetadata.NamedParameters IsNot Nothing AndAlso MyMetadata.NamedParameters.TryGetItem("$DataSourceIndex") IsNot Nothing Then
            If _selectedDataSourceIndex = CType(MyMetadata.NamedParameters.TryGetItem("$DataSourceIndex").Value, Short) Then
                DataSourceChanged = False
            End If

            _selectedDataSourceIndex = CType(MyMetadata.NamedParameters.TryGetItem("$DataSourceIndex").Value, Short)

        End If

        If MyMetadata IsNot Nothing Then
            ' Keeps the metadata's own selected index equal to the control's before the base class
            ' prepares.
            MyMetadata.SelectedDataSourceIndex = _selectedDataSourceIndex
        End If

        ReloadMetadataOnPrepare = DataSourceChanged

        MyBase.Prepare(ignoreHighResourcesFlag)
    End Sub

#End Region


#Region "GetKeyFields"


    ''' <summary>
    ''' Pivot parts report no key fields.
    ''' </summary>
    Protected Overrides Function GetKeyFields() As List(Of FieldElement)
        Return New List(Of FieldElement)()
    End Function

#End Region

#Region "CanEditProperties"

    ''' <summary>
    ''' Gets a value indicating whether user can edit properties of the part.
    ''' </summary>
    Public Overrides ReadOnly Property CanEditProperties As Boolean
        Get
            ' OpenProperties does nothing, so properties are never offered for editing.
            Return False
        End Get
    End Property

#End Region

#Region "Query Data"


    ''' <summary>
    ''' Returns the key of the first reference whose Index equals the stored index. If none matches
    ''' or the key is blank, it logs and returns an empty string, and LoadData then stops with
    ''' Nothing.
    ''' </summary>
    Private Function GetSelectedDataSourceKey() As String
        Dim datasourceKey = ""
        For Each item In MyMetadata.DataSourceReferences
            If item.Index = _selectedDataSourceIndex Then
                datasourceKey = item.KeyValue
                Exit For
            End If
        Next

        If String.IsNullOrWhiteSpace(datasourceKey) Then
            TraceLog.Logger.[Error]("Schluessel fuer Datenquelle wurde nicht gefunden.")
            Return String.Empty
        End If

        Return datasourceKey
    End Function


    ''' <summary>
    ''' Finds the first data source whose KeyValue equals the key from GetSelectedDataSourceKey.
    ''' Nothing, with an error logged, makes LoadData return Nothing.
    ''' </summary>
    Private Function GetSelectedDataSource(datasourceKey As String) As DataSource

        Dim selectedDataSource As DataSource = Nothing
        For Each dataSource In MyMetadata.DataSources
            If dataSource.KeyValue = datasourceKey Then
                selectedDataSource = dataSource
                Exit For
            End If
        Next

        If selectedDataSource Is Nothing Then
            TraceLog.Logger.[Error]("Datenquelle wurde nicht gefunden.")
            Return Nothing
        End If

        Return selectedDataSource
    End Function


#End Region
    ''' <summary>
    ''' Is Available BI License
    ''' </summary>
    ''' <value>
    ''' <c>true</c> if [assembly loaded]; otherwise, <c>false</c>.
    ''' </value>
    Public Property IsLicenseAvailable As Boolean
        Get
            Return _IsLicenseAvailable
        End Get
        Set(value As Boolean)
            _IsLicenseAvailable = value
        End Set
    End Property

#Region "Properties"

    ''' <summary>
    ''' List Part
    ''' </summary>
    Public ReadOnly Property MyMetadata As PivotPart
        Get
            ' DirectCast throws when Metadata is some other part type; a Nothing Metadata yields
            ' Nothing.
            Return DirectCast(Me.Metadata, PivotPart)
        End Get
    End Property

    ''' <summary>
    ''' The ApplicationFunctionManager
    ''' </summary>
    ''' <value>Application Function Manager</value>
    Friend ReadOnly Property AppFunctionmanager As ApplicationFunctionManager
        Get
            ' Gives friend code such as the view the same manager that CallSelectionForm uses.
            Return _applicationFunctionManager
        End Get
    End Property

    ''' <summary>
    ''' Is the Update of Pivot Possied
    ''' </summary>
    ''' <value>
    '''  <c>true</c> if this instance can switch view; otherwise, <c>false</c>.
    ''' </value>
    Public Overrides ReadOnly Property CanSwitchView As Boolean
        Get
            ' Always True; SwitchView then relies on the content being a PivotView.
            Return True
        End Get
    End Property


#End Region


End Class
End Namespace
