' Hosts a list view for ListPart metadata and acts as the bridge between the surrounding
' navigation or data-search host and that view's view model. The base class drives loading:
' LoadData passes the WorkerIn through unchanged, and InitializeView or UpdatePartialCompleted
' turns it into a ListPartView placed in Content. Most host notifications (select, insert, update,
' discard, delete, refresh, macros) only forward to Content when it is an IListPartView, and do
' nothing otherwise. Content, the pending macro arguments and the BasePartService found by
' ServiceGuid are shared state: the service receives items, fetch factor, metadata and
' master-detail parameters, and reports fetch factor changes back. Rows can also be dragged and
' dropped between lists through drag-drop functions of a function set.
Imports System.Threading
Imports Renlarex.Core.Data
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.MacroInterpreter
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List
Imports System.ComponentModel
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Logging.ILoggerExtension
Imports System.Windows
Imports Renlarex.Core.Tools
Imports System.Windows.Controls
Imports System.Windows.Threading
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports Renlarex.Shared.Presentation.Core.Properties
Imports System.Linq.Expressions
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Grid
Imports Renlarex.Shared.RealTimeData.Common.Utilities
Imports Renlarex.Shared.Tools.HtmlToXamlConversion.Xaml.Cache
Imports Renlarex.Shared.ReportViewControl
Imports Renlarex.Core.SystemUtilities
Imports Renlarex.Shared.Tools.HtmlToXamlConverter

Namespace PartControls.List
	''' <summary>
	''' PartControl for ListPart
	''' </summary>
	Public Class ListPartControl
		Inherits PartControlBase
		Implements IDataSearchHandler
		Implements INavigationPartControl

#Region "fields and properties"

		''' <summary>
		''' A $NavigationPart SetFieldActiveState callback that arrived before any view model
		''' existed; ListPartViewToContent replays it on the next view and then clears it.
		''' </summary>
		Private _waitingMacroArgs As MacroCallbackArgs = Nothing
		Private ReadOnly _lockServerRequests As New Object
		''' <summary>
		''' Created in the constructor and set to Nothing in Release, so AppFunctionManager returns
		''' Nothing after release.
		''' </summary>
		Private _applicationFunctionManager As ApplicationFunctionManager
		''' <summary>
		''' Read by ClearViewForCaching, which restores clones of these filters onto the matching
		''' fields.
		''' </summary>
		Private _orignalAdHocFilters As FieldFilters

		Public ReadOnly Property MyMetadata As ListPart
			Get
				' DirectCast passes Nothing through, but throws InvalidCastException if Metadata
				' holds a part type other than ListPart.
				Return DirectCast(Metadata, ListPart)
			End Get
		End Property

        Friend ReadOnly Property AppFunctionManager As ApplicationFunctionManager
            Get
                Return _applicationFunctionManager
			End Get
		End Property

			Private _isDeferredRefresh As Boolean
		''' <summary>
		''' Setting the same value does nothing, and setting True only records the deferral.
		''' Switching from True to False starts an asynchronous refresh that drops the selection if
		''' the selected item is gone.
		''' </summary>
		Public Property IsDeferredRefresh() As Boolean Implements INavigationPartControl.IsDeferredRefresh
			Set(value As Boolean)
                If _isDeferredRefresh <> value Then
					_isDeferredRefresh = value
					If Not _isDeferredRefresh Then
						NotifyRefreshData(True, True)
					End If
				End If
			End Set
			Get
                Return _isDeferredRefresh
			End Get
		End Property

        Friend Property SelectionViewModel As View.ListPartSelectionViewModel Implements INavigationPartControl.SelectionViewModel

        Friend Property SelectionView As ListPartSelectionView

		''' <summary> Indicates whether the parent is a DataEdit or not </summary>
		Public Property HasDataEditParent As Boolean Implements IDataSearchHandler.HasDataEditParent, INavigationPartControl.HasDataEditParent

		''' <summary> Indicates whether the parent is a DataSearch or not </summary>
		Public Property HasDataSearchParent As Boolean Implements IDataSearchHandler.HasDataSearchParent

		''' <summary> Indicates whether the parent is a multiselect DataSearch or not </summary>
		Public Property IsMultiSelect As Boolean Implements IDataSearchHandler.IsMultiSelect, INavigationPartControl.IsMultiSelect

		''' <summary> Liefert den Key des Controls, welches dieses Part hostet (per Event dem Part mitgeteilt; über NavigationControl.ParentKey geliefert)</summary>
		Public Property ParentKey As String Implements IDataSearchHandler.ParentKey,
                                                     INavigationPartControl.ParentKey

#End Region

		''' <summary>
		''' AllowDrop makes the control a drop target for the drag-drop methods at the end of the
		''' class.
		''' </summary>
		Public Sub New(host As IHost, metadata As ListPart, isPreview As Boolean)
			MyBase.New(host, metadata, isPreview)
			SetPartIcon()
			_applicationFunctionManager = New ApplicationFunctionManager(host)
			AllowDrop = True
		End Sub

		Public Overrides Sub Initialize()
			MyBase.Initialize()

            ' Without metadata or read permission the control stays inert: no fetch factor
            ' subscription, no image preload, no AsyncLoadCompleted handler and no selection view
            ' model.
            If Metadata Is Nothing OrElse Not Metadata.HasReadPermission Then
				Return
			End If

			Dim basePartSvc = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
            If Not basePartSvc Is Nothing Then
                ' Release removes this handler again, so the two calls must stay paired on the
                ' same service instance.
                AddHandler basePartSvc.FetchFactorChanged, AddressOf OnFetchFactorChanged
            End If

			PreloadImages()

            AddHandlerAsyncLoadCompleted()

            ' A selection view model exists only when the metadata defines a SelectionPart;
            ' GetMasterDetailParameters later merges its parameters.
            If MyMetadata.SelectionPart IsNot Nothing Then
                Me.SelectionViewModel = New View.ListPartSelectionViewModel(Me, MyMetadata.SelectionPart)
                SelectionViewModel.Init()
            End If
		End Sub

		''' <summary>
		''' Collects image paths and warms ImageCache with them on a thread-pool task, so the first
		''' rendering of icons does not load them on the UI thread.
		''' </summary>
		Private Sub PreloadImages()
            Dim icons As List(Of String)
            ' Takes every indexed info with a non-empty value from IndexedImage fields; for
            ' example, a field with two infos, one of them with an empty value, contributes one
            ' path.
            icons = MyMetadata.Fields.Where(Function(item) item.DataType = DataTypeExtended.IndexedImage AndAlso item.DataTypeIndexedInfos IsNot Nothing).SelectMany(Function(item) item.DataTypeIndexedInfos, Function(item, info) New With {item, info}).Where(Function(a) Not String.IsNullOrEmpty(a.info.Value)).Select(Function(a) Host.GetImageResourcePath(a.info.Value)).ToList()
			If Not MyMetadata.FunctionSet Is Nothing Then
                icons.AddRange(MyMetadata.FunctionSet.Functions.Where(Function(item) Not String.IsNullOrEmpty(item.Icon)).Select(Function(item) Host.GetImageResourcePath(item.Icon)))
            End If
            ' Exceptions from the background load are logged under "Preload images" and are not
            ' rethrown to the caller.
            Task.Run(Sub()
                         icons.ForEach(Sub(img) ImageCache.GetImage(img))
                     End Sub).VoidAwaitLogError("Preload images")
        End Sub

		''' <summary>
		''' Undoes Initialize, clears each field's ad hoc filter, and drops the view before the base
		''' release runs last.
		''' </summary>
		Public Overrides Sub Release()

			Dim basePartSvc = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
            If Not basePartSvc Is Nothing Then
                RemoveHandler basePartSvc.FetchFactorChanged, AddressOf OnFetchFactorChanged
            End If

			' Clearing the filters on the shared metadata keeps ad hoc filters from carrying over
			' to the next control that uses the same ListPart.
			For Each fld In MyMetadata.Fields
				fld.AdHocFilter = Nothing
			Next

            Me.RemoveHandlerAsyncLoadCompleted()

            ' Setting Content to Nothing goes through OnContentChanged, which disposes the
            ' previous list view.
            Content = Nothing
			_applicationFunctionManager = Nothing
			Host = Nothing
            MyBase.Release()
		End Sub

        Public Overrides Sub OpenProperties()
            ' Logs an error and returns when there is no metadata; otherwise it opens the part
            ' configurator for this control.
            If Metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Return
            End If

            Dim conf As New [Shared].Dialogs.PartConfiguration.PartConfigurator(Me)
        End Sub

#Region "PartControlBase"

		''' <summary>
		''' Properties of this part are never editable through the base mechanism.
		''' </summary>
		Public Overrides ReadOnly Property CanEditProperties As Boolean
			Get
				Return False
			End Get
		End Property

        ''' <summary>
        ''' No data is fetched here: the WorkerIn itself is the result, and InitializeView casts it
        ''' back to pass it on to the view model.
        ''' </summary>
        Protected Overrides Function LoadData(workerIn As PartControlBase.WorkerIn, ByRef cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Object
            Return workerIn
		End Function

        Protected Overrides Function LoadDataAsync(workerIn As PartControlBase.WorkerIn, cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Task(Of Object)
            ' Same pass-through as LoadData, wrapped in an already completed task.
            Return Task.FromResult(Of Object)(workerIn)
        End Function

        <DebuggerStepThrough>
        Protected Overrides Async Function UpdatePartialDoWorkWithDebugInfoAsync(workerIn As PartControlBase.WorkerIn, cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress), debugInfo As String) As Task(Of Tuple(Of Object, String))
            Return Await MyBase.UpdatePartialDoWorkWithDebugInfoAsync(workerIn, cancellationToken, progress, debugInfo)
        End Function

        ''' <summary>
        ''' Methode wird im UI-Thread aufgerufen und gibt dem Part die Gelegenheit eine eigene
        ''' Ansicht zu erzeugen.
        ''' </summary>
        ''' <param name="workerOut">Daten des Hintergrundvorgangs</param>
        Protected Overrides Sub UpdatePartialCompleted(workerOut As WorkerOut)
            ' The warning is logged on every call, whichever branch below runs afterwards.
            LogWarning(TraceLog.Logger, "UpdatePartialCompleted not implemented for listcontrol")

            Try
                ' Nothing changes unless the worker finished without cancellation or error,
                ' returned a DataQueryResult, and a list view is currently shown.
                If Not workerOut.CancelWorker AndAlso workerOut.Error Is Nothing AndAlso TypeOf workerOut.Data Is DataQueryResult AndAlso TypeOf Content Is IListPartView Then
                    Dim queryResult = CType(workerOut.Data, DataQueryResult)
                    ' An error with a function name shows an InfoGraphic whose button runs that
                    ' function, and an error without one shows an ErrorGraphic. A function name
                    ' that is not in the function set only logs a warning and leaves the current
                    ' view in place.
                    If Not String.IsNullOrEmpty(queryResult.ErrorMessage) Then
                        If Not String.IsNullOrEmpty(queryResult.FunctionName) Then
                            'Message und Button zum Aufruf der Basisfunktion
                            Dim fn = MyMetadata.FunctionSet.Functions.FirstOrDefault(Function(p) p.Name = queryResult.FunctionName)
                            If Not fn Is Nothing Then
                                Content = New InfoGraphic(queryResult.ErrorMessage, fn.TitleShort, AddressOf InfoGraphic_FunctionCall_Clicked, fn)
                            Else
                                LogWarning(TraceLog.Logger, "Die Funktion '{0}' ist nicht Bestandteil des Kontextmenüs.", queryResult.FunctionName)
                            End If
                        Else
                            'Für LeaveDataEdit Möglichkeit zur Neuladeanforderung
                            Content = New ErrorGraphic(queryResult.ErrorMessage) 'errorGraphic, damit ToOL() sauber behandelt wird
                        End If
                    ElseIf queryResult.Rows Is Nothing AndAlso queryResult.NeedsSingleRefresh AndAlso (Not MyMetadata.NeedsSingleRefresh) Then
                        'Hinweis Einzelaktualisieren
                        Content = New InfoGraphic(My.Resources.SingleRefreshMessage, My.Resources.Refresh, AddressOf OnUpdate, Nothing)
                        ' Recording the flag here means the hint is shown only for the first such
                        ' result.
                        MyMetadata.NeedsSingleRefresh = True
                    Else
                        If Not MyMetadata.NeedsSingleRefresh AndAlso queryResult.NeedsSingleRefresh Then
                            MyMetadata.NeedsSingleRefresh = queryResult.NeedsSingleRefresh
                        End If
                        ' Successful result: it becomes Data, and a new view is built from it.
                        Me.Data = queryResult

                        If Data.Rows.Count > 0 Then
                            ' Only the first row is logged, and only when there is at least one
                            ' row.
                            LogVerbose(TraceLog.Logger, "UpdatePartialCompleted: DrilldownKey={0}, Data={1}", workerOut.DrillDownKey, queryResult.Rows(0).ToString())
                        End If

                        ' Passing Nothing as the precreate result forces CreateView to build a new
                        ' view model from the current metadata and drilldown.
                        Me.ListPartViewToContent(CreateView(New WorkerIn(False, Metadata.Drilldown), Nothing))
                        Me.NotifyTitle()

                        'After a View has been created we can close repetitive calls
                        RaiseLoadingDoneEvent()
                    End If
                End If
            Catch ex As Exception
                ' Exceptions are rethrown unchanged to the caller.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Replays a pending macro callback with index 0 on the new view model before the view
        ''' becomes Content.
        ''' </summary>
        Private Sub ListPartViewToContent(view As IListPartView)
            Try
                If Not _waitingMacroArgs Is Nothing Then
                    view.ViewModel.NavigationPartMacroCallback(_waitingMacroArgs, 0)
                End If
                Content = view
            Finally
                ' Clearing in Finally ensures the pending callback is replayed at most once, even
                ' when the callback throws.
                _waitingMacroArgs = Nothing
            End Try
        End Sub

#Region "PrecreatePartView, InitializeView"

        ''' <summary>
        ''' Pairs a pre-built view with its view model; CreateView connects and returns them instead
        ''' of building new ones.
        ''' </summary>
        Private Class PrecreatePartViewResult
            Public View As IListPartView
            Public ViewModel As ListPartViewModel
        End Class

        Protected Overrides Function PrecreatePartViewAsync(cancellationToken As CancellationToken) As Task(Of Object)
            ' Only the overload that receives the load task is used by this control.
            Throw New NotSupportedException ' wir nutzen das schmucke paket
		End Function

        <DebuggerStepThrough>
        Protected Overrides Async Function PrecreatePartViewAsync(loadDataAwaitable As Task(Of WorkerOut), cancellationToken As CancellationToken) As Task(Of Object)
            Return Await MyBase.PrecreatePartViewAsync(loadDataAwaitable, cancellationToken)
        End Function

        Protected Overrides Sub InitializeView(dataIn As Object)
            ' Only the overload that also receives the precreate result is used by this control.
            Throw New NotSupportedException ' wir nutzen das schmucke paket
		End Sub

        ''' <summary>
        ''' Builds the view, hands its items and fetch factor to the BasePartService, then shows the
        ''' view.
        ''' </summary>
        Protected Overrides Sub InitializeView(dataIn As Object, precreatePartViewResult As Object)

			' Weil wir wissen, das eine neu Metadata nur nach Part setzen reinkommen
			If MyMetadata Is Nothing Then
				Return
			End If

            ' dataIn is the WorkerIn that LoadData returned unchanged.
            Dim view = CreateView(DirectCast(dataIn, PartControlBase.WorkerIn), precreatePartViewResult)

            ' Failures while feeding the service are only logged, so the view is still shown.
            Try
				If Not IsPreview Then
					Dim basePartSvc = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
					If Not view.Items Is Nothing Then
						basePartSvc.SetSource(view.Items)
					End If

					' Pushes the configured fetch factor to the service; OnFetchFactorChanged
					' carries changes back the other way.
					basePartSvc.FetchFactor = MyMetadata.DataSource.FetchFactor
				End If
			Catch ex As Exception
				LogError(TraceLog.Logger, ex)
			End Try

            Me.ListPartViewToContent(view)

			' Raised at Loaded priority, so ViewInitialized handlers run after the new Content has
			' been laid out.
			Me.Dispatcher.BeginInvoke(Sub()
										  RaiseViewInitialized()
									  End Sub, DispatcherPriority.Loaded)
        End Sub

        ''' <summary>
        ''' Returns a precreated view when one is given; otherwise builds a ListPartView with a new
        ''' ListPartViewModel.
        ''' </summary>
        Private Function CreateView(workerIn As WorkerIn, precreatePartViewResult As Object) As IListPartView
            Dim viewModelCreated = TryCast(precreatePartViewResult, PrecreatePartViewResult)
            If Not viewModelCreated Is Nothing Then
                viewModelCreated.View.ViewModel = viewModelCreated.ViewModel
                Return viewModelCreated.View
			End If

            ' Jetzt liegt eine neu ausgewählte Metadatenstuktur für das Part vor
            Dim ac = GetSpecificAppContext()
            ' An empty SubContext falls back to the hosting control's key; for example, SubContext
            ' "" and ParentKey "P1" gives "P1".
            If String.IsNullOrEmpty(ac.SubContext) AndAlso Not String.IsNullOrEmpty(ParentKey) Then
                ac.SubContext = ParentKey
            End If
            Dim partViewModel As ListPartViewModel
            Dim args = New GetDataPartEventArgs()
            ' Handlers of GetDataPart may fill DataPart and DataPartViewModel; without handlers
            ' both stay at their defaults.
            RaiseGetDataPart(args)
            ' The view model receives the current SynchronizationContext, so this method is
            ' expected to run on the UI thread, as its callers here do.
            partViewModel = New ListPartViewModel(Me, MyMetadata, workerIn, ServiceGuid, ac, args.DataPart, args.DataPartViewModel, SynchronizationContext.Current)
            Dim view = New ListPartView(Me)
            view.ViewModel = partViewModel
            Return view
        End Function

#End Region

        ''' <summary>
        ''' Always raises a Title change, then chooses one of three paths: prepare from scratch,
        ''' show the replacement message, or update the existing view.
        ''' </summary>
        Protected Overrides Function UpdateViewAsync(withData As Boolean, cancellationToken As CancellationToken, Optional ignoreHighResourcesFlag As Boolean = False, Optional deleteFilters As Boolean = False) As Task
            Try
                Me.NotifyPropertyChanged("Title")

                Dim view = TryCast(Content, IListPartView)
                ' With no list view, or a view that cannot be updated, the whole part is prepared
                ' again instead.
                If view Is Nothing OrElse (Not view.IsUpdatePossible()) Then
                    Prepare(ignoreHighResourcesFlag)
                    Return TaskUtils.Empty()
                Else
                    If DisplayDataReplacementMessage() Then
                        ' The replacement message is shown without a button, replacing the view.
                        Content = New InfoGraphic(Metadata.DataReplacementMessage, "", Nothing, Nothing)
                        Return TaskUtils.Empty()
                    End If

                    'Part updaten
                    If withData Then
                        ' A data update lets the view prepare first, then runs the base class's
                        ' partial update, whose result arrives in UpdatePartialCompleted.
                        view.UpdatePartialBefore()
                        UpdatePartial(New WorkerIn(ignoreHighResourcesFlag, Metadata.Drilldown))
                    Else
                        ' Here withData is always False, so the view only redraws its current
                        ' data.
                        view.Refresh(withData)
                    End If
                End If
            Catch ex As Exception
                ' Exceptions are logged, and the method still returns a completed task.
                LogError(TraceLog.Logger, ex)
            End Try

            Return TaskUtils.Empty()
		End Function

#End Region

		''' <summary>
		''' Es wird nur die Ansicht gespeichert.
		''' </summary>
		Protected Overrides Sub PrepareForSaving()
			Try
				' Only a concrete ListPartView has a view configuration to save; any other content
				' is skipped.
				If Not Content Is Nothing AndAlso TypeOf Content Is ListPartView Then
					Dim control = CType(Content, ListPartView)
					If Not control Is Nothing Then
						control.SaveConfig()
					End If
				End If
			Catch ex As Exception
				LogError(TraceLog.Logger, ex)
			End Try
		End Sub

        ''' <summary>
        ''' False when there is no metadata or no change, and also when the view model reports
        ''' changes that come from a DataEdit parent. Any exception also yields False.
        ''' </summary>
        Protected Overrides Function ShouldSaveConfiguration() As Boolean
            Try
                If Metadata Is Nothing OrElse Not Metadata.HasChanges Then Return False
                If Content IsNot Nothing AndAlso TypeOf Content Is ListPartView Then
                    Dim control = DirectCast(Content, ListPartView)
                    If control IsNot Nothing AndAlso control.ViewModel IsNot Nothing Then
                        If control.ViewModel.HasDataEditParentChanges Then Return False
                    End If
                End If
                Return True
            Catch ex As Exception
                LogError(TraceLog.Logger, ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' When the part has ad hoc filters, a clone with every field's AdHocFilter cleared is
        ''' saved instead. The live metadata keeps its filters, and the clone keeps the original's
        ''' HasChanges.
        ''' </summary>
        Protected Overrides Function CustomizePartMetadataBeforeConfigSave(part As Part, core As IRealTimeDataCore) As Part
            If part.CastAs(Of ListPart).AdHocFilters.Count > 0 Then
                System.Threading.Thread.Sleep(100)
                Dim list = part.Clone(Of ListPart)()
                list.HasChanges = part.HasChanges
                For Each fld In list.Fields
                    fld.AdHocFilter = Nothing
                Next
                part = list
            End If
            Return MyBase.CustomizePartMetadataBeforeConfigSave(part, core)
        End Function

        ''' <summary>
        ''' Combines the base parameters with those of the selection view model. The result is
        ''' Nothing when neither supplies any.
        ''' </summary>
        Public Overrides Function GetMasterDetailParameters() As NamedParameters
            Dim namedParameters As NamedParameters = Nothing
            Dim collected = MyBase.GetMasterDetailParameters()
            If Not collected Is Nothing Then
                ' The base parameters are added to a new NamedParameters, so adding selection
                ' parameters does not extend the collection the base returned.
                namedParameters = New NamedParameters()
                namedParameters.AddRange(collected)
			End If
			If Not SelectionViewModel Is Nothing Then
                Dim selectionParameters = SelectionViewModel.GetParameters()
                If Not selectionParameters Is Nothing AndAlso selectionParameters.Count > 0 Then
                    If namedParameters Is Nothing Then
                        namedParameters = New NamedParameters()
                    End If
                    namedParameters.AddRange(selectionParameters)
                End If
            End If
            Return namedParameters
        End Function

		''' <summary>
		''' Returns the fields named by key slots 1 through 9 of the data source, in slot order,
		''' skipping slots whose name matches no field. For example, keys set only in slots 1 and 3
		''' give two fields.
		''' </summary>
		Protected Overrides Function GetKeyFields() As List(Of FieldElement)
            ' Stays Nothing when metadata, fields or data source are missing, which callers must
            ' tell apart from an empty list.
            Dim result As List(Of FieldElement) = Nothing

			If Not Metadata Is Nothing Then
                Dim part = DirectCast(Metadata, ListPart)

                If Not part.Fields Is Nothing AndAlso Not part.DataSource Is Nothing Then
                    result = New List(Of FieldElement)()
                    ' keyNo runs from 0 to 8, and GetKeyFieldValue is called with keyNo + 1, so
                    ' the slot numbers are 1 to 9.
                    For keyNo As Integer = 0 To 8
                        Dim field = part.Fields.TryGetItem(part.DataSource.GetKeyFieldValue(keyNo + 1))
                        If Not field Is Nothing Then
                            result.Add(field)
                        End If
                    Next
                End If
            End If

            Return result
        End Function

		'''*
		'''Ruft das Aktualisieren eines spezifischen Eintrags auf. Der Pfad der aktualisierenden Datenhaltung ist zuvor anzugeben
		'''<param name="primKeySegments">Enthält die Primärschlüsselsegmente des zu aktualisierenden Listeneinitrags</param>
		'''*
		Friend Sub NotifyUpdateSelectedItem(primKeySegments As NamedParameters) Implements INavigationPartControl.NotifyUpdateSelectedItem, IDataSearchHandler.NotifyUpdateSelectedItem
			Dim view = TryGetListPartView()
			If view Is Nothing Then
				Return
			End If
			If view.ViewModel Is Nothing Then
				Return
			End If
			'Erzeugt/aktualisiert selektierten Row; Entfernt den Sicht-Filter und den Adhoc-Filter
			If view.ViewModel.IsEditingAllowed Then
				LogVerbose(TraceLog.Logger, "Eine schreibenden Liste muss nicht mehr aktualisiert werden, da die Daten immer aktuell sind.")
			Else
				LogVerbose(TraceLog.Logger, "Eine schreibgeschützte Liste muss aktualisiert werden, wenn die Daten gespeichert worden sind.")
				' LoadSingleRecord runs synchronously on the calling thread and returns Nothing
				' when the core is not initialized.
				Dim result = LoadSingleRecord(primKeySegments)
				If Not result Is Nothing Then
					If Not String.IsNullOrEmpty(result.ErrorMessage) Then
						LogError(TraceLog.Logger, result.ErrorMessage)
					ElseIf (Not result.Rows Is Nothing) AndAlso result.Rows.Count = 1 AndAlso TypeOf Content Is IListPartView Then
						view.UpdateSelectedItem(result, primKeySegments)
					End If
				End If
			End If
		End Sub

		''' <summary>
		''' Returns False when no list view is shown; otherwise returns the view's own result.
		''' </summary>
		Friend Function NotifySelectItem(row As DataContainer, silent As Boolean) As Boolean Implements INavigationPartControl.NotifySelectItem, IDataSearchHandler.NotifySelectItem
			Dim view = TryCast(Content, IListPartView)
			If view Is Nothing Then
				Return False
			End If
			Return view.SelectItemManual(row, silent)
		End Function

		''' <summary>
		''' handled is left unchanged when the content is not a ListPartView.
		''' </summary>
		Friend Sub NotifyGotoField(fieldName As String, ByRef handled As Boolean) Implements INavigationPartControl.NotifyGotoField, IDataSearchHandler.NotifyGotoField
			Dim view = TryCast(Content, ListPartView)
			If view Is Nothing Then
                Return
			End If
            view.NotifyGotoField(fieldName, handled)
		End Sub

		''' <summary>
		''' Only a concrete ListPartView discards the item through its view model. Any other
		''' IListPartView just logs that no update is needed.
		''' </summary>
		Friend Sub NotifyDiscardSelectedItem(primKeySegments As NamedParameters) Implements INavigationPartControl.NotifyDiscardSelectedItem, IDataSearchHandler.NotifyDiscardSelectedItem
			Dim view = TryCast(Content, IListPartView)
			If view Is Nothing Then
				Return
			End If

			If view.ViewModel Is Nothing Then
				Return
			End If

			Dim isListPartView = Not TryCast(Content, ListPartView) Is Nothing
			If isListPartView Then
				LogVerbose(TraceLog.Logger, "Eine schreibenden Liste muss aktualisiert werden, wenn die Daten verworfen worden sind.")

				view.ViewModel.DiscardSelectedItem(Nothing, primKeySegments)
			Else
				LogVerbose(TraceLog.Logger, "Eine schreibgeschützte Liste muss nicht mehr aktualisiert werden, wenn die Daten verworfen worden sind.")
			End If
		End Sub

		''' <summary>
		''' Loads the new record by its key segments and inserts it only when exactly one row comes
		''' back; every other outcome is logged.
		''' </summary>
		Friend Sub NotifyInsertNewItem(primKeySegments As NamedParameters) Implements INavigationPartControl.NotifyInsertNewItem, IDataSearchHandler.NotifyInsertNewItem
			Dim view = TryCast(Content, IListPartView)
			If view Is Nothing Then
				LogWarning(TraceLog.Logger, "Current Content is no ListPartView")
				Return
			End If
			If view.ViewModel Is Nothing Then
				LogWarning(TraceLog.Logger, "ViewModel of ListPartView is empty")
				Return
			End If
			Dim result = LoadSingleRecord(primKeySegments)
			If Not result Is Nothing Then
				If Not String.IsNullOrEmpty(result.ErrorMessage) Then
					LogError(TraceLog.Logger, result.ErrorMessage)
				ElseIf Not result.Rows Is Nothing AndAlso result.Rows.Count = 1 Then
					view.InsertNewItemManual(result)
				Else
					LogWarning(TraceLog.Logger, "Invalid Data received from LoadSingleRecord")
				End If
			Else
				LogWarning(TraceLog.Logger, "No Data received from LoadSingleRecord")
			End If
		End Sub

		''' <summary>
		''' The view decides which item to remove.
		''' </summary>
		Friend Sub NotifyItemDeleted(primKeySegments As NamedParameters) Implements INavigationPartControl.NotifyItemDeleted, IDataSearchHandler.NotifyItemDeleted
            Dim view = TryCast(Content, IListPartView)
            If view Is Nothing Then
                Return
            End If

            If view.ViewModel Is Nothing Then
                Return
			End If

            view.DeleteItemManual()
        End Sub

		''' <summary>
		''' Returns the view model's record count as text, prefixed with "&gt; " when more data is
		''' available; for example, 250 loaded rows with more pending give "&gt; 250". Returns
		''' Nothing without a view model.
		''' </summary>
		Protected Overrides Function GetRecordCountAsDisplayString() As String
			Dim result As String = Nothing
			Dim owner = TryCast(Content, IListPartView)
			If Not owner Is Nothing Then
				Dim viewModel = owner.ViewModel
				If Not viewModel Is Nothing Then
					result = viewModel.GetRecordCount().ToString()
					If viewModel.HasMoreData Then
						result = "> " & result
					End If
				End If
			End If
			Return result
		End Function

		''' <summary>
		''' Refreshes asynchronously and keeps the selection when the selected item is no longer
		''' found.
		''' </summary>
		Public Sub NotifyRefreshData() Implements INavigationPartControl.NotifyRefreshData
			NotifyRefreshData(False, True)
		End Sub
        Public Sub NotifyRefreshData(removeSelIfSelItemNotFound As Boolean, useAsync As Boolean) Implements INavigationPartControl.NotifyRefreshData
            Dim view = TryCast(Content, IListPartView)
            If view Is Nothing Then
                Return
            End If

            If view.ViewModel Is Nothing Then
                Return
            End If
            ' Any pending new row is dropped before the data is reloaded.
            view.ViewModel.NewRow = Nothing
            view.ViewModel.RefreshData(removeSelIfSelItemNotFound, useAsync)
        End Sub

#Region "Raise Events"

		''' <summary>
		''' Backed by the routed LoadingDoneEvent, so handlers added here are also reached by the
		''' event bubbling up from this control.
		''' </summary>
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

		''' <summary>
		''' Used to notify parts that wait for this part to be ready, when registering on
		''' WaitForPartsReady event.
		''' </summary>
		Public Shared ReadOnly LoadingDoneEvent As RoutedEvent = EventManager.RegisterRoutedEvent("LoadingDone", RoutingStrategy.Bubble, GetType(RoutedEventHandler), GetType(ListPartControl))

		''' <summary>
		''' Helper function to raise the LoadingDoneEvent.
		''' </summary>
        Private Sub RaiseLoadingDoneEvent()
			' Raised from UpdatePartialCompleted once a new view is in place.
			Dim newEvent As New RoutedEventArgs(LoadingDoneEvent)
            Me.RaiseEvent(newEvent)
        End Sub

        ''' <summary>
        ''' Raised at Loaded priority after InitializeView has set the view.
        ''' </summary>
        Public Event ViewInitialized As EventHandler Implements INavigationPartControl.ViewInitialized

        Private Sub RaiseViewInitialized()
            Dim e = New EventArgs()
            RaiseEvent ViewInitialized(Me, e)
        End Sub

#End Region

#Region "for IDataSearchHandler"

        ' many members already in:
        ' ParentKey, HasDataSearchParent, IsMultiSelect
#End Region

        ''' <summary>
        ''' Delegates to the list view; when Content is not a list view, the getter ends without a
        ''' Return and yields the type's default value.
        ''' </summary>
        Friend ReadOnly Property SelectionState As ContextMenuManager.SelectionUnit Implements IDataSearchHandler.SelectionState, INavigationPartControl.SelectionState
            Get
                If TypeOf Me.Content Is IListPartView Then
                    Dim view = CType(Me.Content, IListPartView)
                    Return view.SelectionState
                End If
            End Get
        End Property

		''' <summary>
        ''' Triggert einen Update-Request, der auf Basis des ClassFilters alle Daten neu aufsetzen wird.
        ''' Dieser Request hat keinerlei Auswirkungen auf den sichtbaren Filter. Es werden lediglich die ungültigen Daten neu aufgesetzt.
        ''' Hierdurch ist der Update-Request besonders gut geeignet, um für den View neue Daten abzuholen.
		''' </summary>
        <DebuggerStepThrough>
        Public Async Sub UpdateRequestFromView() Implements IDataSearchHandler.UpdateRequestFromView

			Await UpdateAsync(CancellationToken.None)
		End Sub

        Private Sub SetPartIcon()
            ' A pack URI into this assembly's Images folder, loaded through ImageCache.
            PartIcon = ImageCache.GetImage("pack://application:,,,/Renlarex.Shared.ControlCenter.Controller;component/Images/id_card.png")
        End Sub

		''' <summary>
		''' Handler for the InfoGraphic button; its parameter is the Function passed when the
		''' InfoGraphic was created in UpdatePartialCompleted.
		''' </summary>
		Friend Sub InfoGraphic_FunctionCall_Clicked(parametersIn As Object)
			If parametersIn Is Nothing Then
				Return
			End If

			' CType throws if the parameter is anything other than a Function.
			Dim selectedFunction = CType(parametersIn, [Function])
			If Not selectedFunction Is Nothing Then
				' Calls the function with the part's configuration and its data source, drilldown
				' and named parameters. No row context is passed.
				AppFunctionManager.CallApplicationFunction(selectedFunction, MyMetadata.ConfigurationId, MyMetadata.DataSource, MyMetadata.DataSource.Drilldown, MyMetadata.DataSource.NamedParameters, Nothing, Nothing, Nothing, Nothing, 0)
				If Not selectedFunction.FunctionCall Is Nothing Then
					' A function marked RefreshAutomatically triggers a fresh update afterwards.
					If selectedFunction.FunctionCall.RefreshAutomatically Then
						UpdateRequestFromView()
					End If
				End If
			End If
		End Sub

		Private Sub OnFetchFactorChanged(sender As Object, e As RoutedEventArgs)
			' The event's OriginalSource is expected to be the BasePartService; the new fetch
			' factor is copied into the data source metadata.
			Dim basePartSvc = CType(e.OriginalSource, BasePartService)
			MyMetadata.DataSource.FetchFactor = basePartSvc.FetchFactor
		End Sub

		Private Sub AddHandlerAsyncLoadCompleted()
            AddHandler AsyncLoadCompleted, AddressOf OnAsyncLoadCompleted
        End Sub

		Private Sub RemoveHandlerAsyncLoadCompleted()
            RemoveHandler AsyncLoadCompleted, AddressOf OnAsyncLoadCompleted
        End Sub

        ''' <summary>
        ''' Pushes metadata and parameters to the service only after a load that neither failed nor
        ''' was canceled. A test host is notified in every case.
        ''' </summary>
        Private Sub OnAsyncLoadCompleted(sender As Object, e As AsyncLoadCompletedEventArgs)
            Dim part = DirectCast(sender, IPartControl)

            If Not e.IsCanceled AndAlso Not e.IsError Then
                SetParamsToBasePartService()
            End If

            Dim testHost = TryCast(part.Host, ITestCompleteControlCenterHost)
            If testHost IsNot Nothing Then
                testHost.NotifyPartIsReady(part.Metadata.Name)
            End If

        End Sub

        Private Sub SetParamsToBasePartService()
            Dim basePartSvc = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
            If Not basePartSvc Is Nothing Then
                basePartSvc.Metadata = MyMetadata
                basePartSvc.NamedParameters = GetMasterDetailParameters()
                If Not basePartSvc.IsMaster Then
                    ' Drilldown parameters are set only on a service that is not the master.
                    basePartSvc.DrilldownParameters = MyMetadata.Drilldown
                End If
            End If
        End Sub

        ''' <summary>
        ''' Does nothing when no BasePartService is registered for ServiceGuid.
        ''' </summary>
        Private Sub SetRequestParamsToBasePartService(requestParams As AppConfigRequest)
            Dim basePartSvc = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
            If Not basePartSvc Is Nothing Then
                basePartSvc.RequestParams = requestParams
            End If
		End Sub

		Public Event ShouldParentUpdateButtonBar As ShouldParentUpdateButtonBarHandler Implements INavigationPartControl.ShouldParentUpdateButtonBar
		Public Sub RaiseShouldParentUpdateButtonBar(e As System.EventArgs)
			RaiseEvent ShouldParentUpdateButtonBar(Me, e)
        End Sub

        Public Event ShouldParentShowSearchControl As ShouldParentShowSearchControlHandler Implements INavigationPartControl.ShouldParentShowSearchControl
		Public Sub RaiseShouldParentShowSearchControl(e As System.EventArgs)
			RaiseEvent ShouldParentShowSearchControl(Me, e)
		End Sub

        Public Event GetDataPart As GetDataPartHandler Implements INavigationPartControl.GetDataPart

        ''' <summary>
        ''' Handlers fill the passed args, which CreateView reads after this call returns.
        ''' </summary>
        Public Sub RaiseGetDataPart(e As GetDataPartEventArgs)
            RaiseEvent GetDataPart(Me, e)
        End Sub

		''' <summary>
		''' Aktuelle Datenzeile einer Liste anhand ihrer Werte auswählen.
		''' </summary>
		''' <param name="values">Dictionary von Key-Value-Paaren. Keys sind die Namen der Datenfelder und Values die auszuwählenden Werte.</param>
		''' <returns>True, wenn eine Datenzeile ausgewählt werden konnte und False wenn (noch) keine Zeile passend selektiert werden konnte.</returns>
		''' <remarks>Überspringt Multiselect in der Liste, selektiert immer nur 1 Zeile.</remarks>
		Public Function SelectRow(values As Dictionary(Of String, String)) As Boolean Implements IDataSearchHandler.SelectRow

			Dim view = TryCast(Me.Content, IListPartView)
			' Returns False without a list view or without any values to match.
			If view Is Nothing OrElse values Is Nothing OrElse values.Count = 0 Then
				Return False
			End If
			Return view.SelectItemManual(values)
		End Function

		''' <summary>
		''' Tritt beim Drücken der Eingabetaste auf, wenn eine Zeile aktiv ist. Kann z.B. verwendet werden, um die Anzeige zu filtern und intern generierten IDs eine Bedeutung zu geben
		''' </summary>
		Public Event CanAcceptRowWithEnter As CanAcceptRowWithEnterHandler Implements IDataSearchHandler.CanAcceptRowWithEnter,
                                                                                      INavigationPartControl.CanAcceptRowWithEnter

        Public Sub RaiseCanAcceptRowWithEnter(e As CanAcceptRowWithEnterEventArgs) Implements IDataSearchHandler.RaiseCanAcceptRowWithEnter,
                                                                                                        INavigationPartControl.RaiseCanAcceptRowWithEnter
            RaiseEvent CanAcceptRowWithEnter(Me, e)
        End Sub

        ''' <summary>
        ''' Wird ausgelöst, wenn eine Liste ein Akzeptieren einer selektierten Zeile ermöglicht (Bisher Enter oder Doppelklick).
        ''' Wichtig: Dieses Event wird bei ausgelösten Mastern NICHT getriggert.
        ''' </summary>
        Public Event AcceptSelectedRow As AcceptSelectedRowHandler Implements IDataSearchHandler.AcceptSelectedRow,
                                                                              INavigationPartControl.AcceptSelectedRow

        ''' <param name="row">Selektierte Zeile zum Zeitpunkt des Events.</param>
        ''' <param name="handled">Wird das Event verarbeitet, kann hier True übergeben werden um das Standardverhalten zu überschreiben.</param>
        Public Sub RaiseAcceptSelectedRow(row As DataContainer, ByRef handled As Boolean) Implements IDataSearchHandler.RaiseAcceptSelectedRow,
                                                                                                      INavigationPartControl.RaiseAcceptSelectedRow
            ' Handlers may set Handled on the args, and it is copied back through the ByRef
            ' handled argument.
            Dim e = New AcceptSelectedRowEventArgs() With {.Row = row}

            RaiseEvent AcceptSelectedRow(Me, e)

            handled = e.Handled
        End Sub

        Public Event MacroCommandViaDataEditEvent As MacroCommandViaDataEditEventHandler Implements INavigationPartControl.MacroCommandViaDataEditEvent
		Public Sub MacroCommandViaDataEdit(args As MacroCallbackArgs, macroFieldname As String)
			RaiseEvent MacroCommandViaDataEditEvent(Me, New MacroCommandViaDataEditEventArgs With {
				.Args = args,
				.MacroFieldname = macroFieldname
			})
		End Sub

		''' <summary>
		''' The old list view is disposed as soon as it is replaced, so a removed view must not be
		''' reused.
		''' </summary>
		Protected Overrides Sub OnContentChanged(oldContent As Object, newContent As Object)
			Dim viewViewModel = TryCast(oldContent, IListPartView)
			If Not viewViewModel Is Nothing Then
				viewViewModel.Dispose()
            End If

            ' The title is refreshed at DataBind priority, after the content change has been
            ' processed.
            Dispatcher.BeginInvoke(DispatcherPriority.DataBind, New Action(AddressOf NotifyTitle))
            MyBase.OnContentChanged(oldContent, newContent)
        End Sub

		Protected Overrides Sub OnPreviewKeyDown(e As KeyEventArgs)
			' Ctrl+A selects all rows and Ctrl+Home selects the first row, for a concrete
			' ListPartView only. Either Ctrl key counts.
			If (e.Key = Key.A) AndAlso (Keyboard.IsKeyDown(Key.LeftCtrl) Or Keyboard.IsKeyDown(Key.RightCtrl)) Then

				If TypeOf Me.Content Is ListPartView Then
					Dim view = CType(Me.Content, ListPartView)
					view.SelectAllItemsManual()
				End If
			ElseIf (e.Key = Key.Home) AndAlso (Keyboard.IsKeyDown(Key.LeftCtrl) Or Keyboard.IsKeyDown(Key.RightCtrl)) Then

                If TypeOf Me.Content Is ListPartView Then
                    Dim view = CType(Me.Content, ListPartView)
                    view.SelectFirstItemManual()
                End If
            End If

			' The base handler still runs afterwards, because the key event is not marked handled
			' here.
			MyBase.OnPreviewKeyDown(e)
		End Sub

        ''' <summary>
        ''' Forwards the callback to the view model. Without one, only a SetFieldActiveState
        ''' callback for "$NavigationPart" is kept for replay, a later one replacing an earlier one,
        ''' and any other callback is dropped.
        ''' </summary>
        Public Sub NavigationPartMacroCallback(args As MacroCallbackArgs, index As Integer) Implements INavigationPartControl.NavigationPartMacroCallback
            Dim viewResult = TryGetListPartViewModel()
            If viewResult Is Nothing Then
                If args.Type = CallbackType.SetFieldActiveState AndAlso args.SetFieldActiveStateParams.FieldName = "$NavigationPart" Then
                    ' reactivate $NavigationPart, we need to execute it after the view is constructed
                    _waitingMacroArgs = args
                End If
            Else
                viewResult.NavigationPartMacroCallback(args, index)
            End If
        End Sub

        ''' <summary>
        ''' Dropped when no view model exists; nothing is stored for later.
        ''' </summary>
        Public Sub NavigationSelectionMacroCallback(args As MacroCallbackArgs, macroFieldname As String) Implements INavigationPartControl.NavigationSelectionMacroCallback
            Dim viewResult = TryGetListPartViewModel()
            If viewResult Is Nothing Then
                Return
            End If
            viewResult.NavigationSelectionMacroCallback(args, macroFieldname)
        End Sub

        ''' <summary>
        ''' Alle von der Ansicht gehaltenen an das Metadata gebundeneen daten auf die aus der Datenhaltung umbiegen.
        ''' </summary>
        Public Sub ClearViewForCaching() Implements IPartControl.ClearViewForCaching
            ' don't load data controls
            CancelPrepare()
            ClearDataReferenceStore()

            ' clear view data
            MyMetadata.Fields.ForEach(Sub([field])
                                          If Not [field].AdHocFilter Is Nothing Then
                                              [field].AdHocFilter = Nothing
                                          End If
                                      End Sub)

            For Each filter As FieldFilter In Me._orignalAdHocFilters
                Dim field = MyMetadata.Fields.TryGetItem(filter.FieldName)
                If field IsNot Nothing Then
                    field.AdHocFilter = filter.Clone(Of FieldFilter)()
                End If
            Next

            ' null out view
            Content = Nothing
        End Sub
#Region "Neue Daten laden und selbe ersetzen"
        ''' <summary>Lädt den aktuellen Content seitens der Datenhaltung neu</summary>
        Friend Function LoadSingleRecord(primKeySegments As NamedParameters) As DataQueryResult
            Dim result As DataQueryResult = Nothing
            'Aktuellen Content re-initialisieren
            Dim rt = CoreFactory.GetCore()
            If rt.IsInitialized Then
                Dim appReq = BuildRequestParams(MyMetadata.DataSourceFullName, True, Nothing, MyMetadata.DataSource, True)
                ' Replacing the filters discards the request's other filters, so only the key
                ' match limits the result.
                appReq.RequestConfiguration.Filters = New FieldFilters()
                For Each pk In primKeySegments
                    Dim filterPk = New FieldFilter() With {.FieldName = pk.Name, .FilterType = Enumerations.FilterType.Eq, .FilterValue1 = pk.Value, .IsFilterActive = True}
                    appReq.RequestConfiguration.Filters.Add(filterPk)
                Next

                ' Runs synchronously against the core and returns whatever the core delivers,
                ' including error messages.
                result = rt.GetDataFromPart(Metadata.KeyValue, MyMetadata.DataSourceFullName, appReq, False, GetSpecificAppContext())

            End If
            Return result
        End Function
#End Region
        ''' <summary>
        ''' Returns Nothing when Content is an InfoGraphic, an ErrorGraphic or empty.
        ''' </summary>
        Private Function TryGetListPartView() As IListPartView
            Return TryCast(Content, IListPartView)
        End Function

        ''' <summary>
        ''' Some operations need the concrete ListPartView and not just the interface.
        ''' </summary>
        Private Function TryGetListPartViewReal() As ListPartView
            Return TryCast(Content, ListPartView)
        End Function

        Private Function TryGetListPartViewModel() As ListPartViewModel
            Dim view = TryGetListPartView()
            If view Is Nothing Then
                Return Nothing
            End If
            Return view.ViewModel
        End Function

        Friend Sub EditDataLoadedWithoutChanges() Implements INavigationPartControl.EditDataLoadedWithoutChanges
            Dim viewModel = TryGetListPartViewModel()
            If viewModel Is Nothing Then
                Return
            End If
            viewModel.EditDataLoadedWithoutChanges()
        End Sub

        ''' <summary>
        ''' Falls back to a fixed header height of 48 when no concrete ListPartView is shown.
        ''' </summary>
        Friend Function GetHeaderHeight() As Double Implements INavigationPartControl.GetHeaderHeight
            Dim listPartView = TryGetListPartViewReal()
            If listPartView Is Nothing Then
                'Defaultwert heranziehen, sollte in einer "Don`t break anything" Version passieren
                Return 48
            End If
            Return listPartView.GetHeaderHeight()
        End Function

        ''' <summary>
        ''' True only means the call was passed to a view, not that a function of that name exists.
        ''' </summary>
        Friend Function ExecuteMenuFunction(functionName As String) As Boolean Implements INavigationPartControl.ExecuteMenuFunction
            Dim listPartView = TryGetListPartViewReal()
            If listPartView Is Nothing Then
                Return False
            End If
            listPartView.ExecuteMenuFunction(functionName)
            Return True
        End Function

        Friend Sub UpdateNavControlConfigButtons(modelButton As Renlarex.Shared.ControlCenter.Controller.Shared.Controls.ButtonBar2.Button, searchCtlVisible As Boolean) Implements INavigationPartControl.UpdateNavControlConfigButtons
            Dim listPartView = TryGetListPartViewReal()
            If listPartView Is Nothing Then
                Return
            End If
            listPartView.UpdateListConfigButtons(modelButton, searchCtlVisible)
        End Sub

#Region "NavControl Functions"
        ''' <summary>
        ''' Returns Nothing, not an empty list, when no list view is shown.
        ''' </summary>
        Public Function GetSelectedRows() As List(Of Row) Implements IDataSearchHandler.GetSelectedRows,
                                                                    INavigationPartControl.GetSelectedRows
            Dim rows As List(Of Row) = Nothing
            Dim listPartView = TryGetListPartView()
            If listPartView IsNot Nothing Then
                rows = listPartView.GetSelectedRows()
            End If
            Return rows
        End Function

        Public Sub ResetSelection()
            Dim listPartView = TryGetListPartView()
            If listPartView IsNot Nothing Then
                listPartView.ResetSelection()
            End If
        End Sub
#End Region

#Region "Drag & Drop"

        ''' <summary>
        ''' The drag data of the drag this list started; Nothing when no drag runs.
        ''' </summary>
        Private _dragData As PartDragData

        ''' <summary>
        ''' Drags the given rows with one drag contract per drag-drop function and row. A function
        ''' set without a drag-drop function starts no drag.
        ''' </summary>
        Friend Sub StartDragDrop(appFunctionManager As ApplicationFunctionManager, functionSet As FunctionSet, configId As String, dataSource As DataSource, keyFields As List(Of KeyFieldValues))
            ' A drag starts only when the function set yields drag data; the data stays in
            ' _dragData until ResetDragDrop.
            _dragData = appFunctionManager.GetDragData(functionSet, configId, dataSource, keyFields)
            If _dragData Is Nothing Then Return
            ' DoDragDrop blocks in a modal drag loop until the drop completes or is canceled, and
            ' offers only the Move effect.
            System.Windows.DragDrop.DoDragDrop(Me, New DataObject(GetType(PartDragData), _dragData), DragDropEffects.Move)
        End Sub

        ''' <summary>
        ''' A drop is accepted when the dragged data carries a contract of the same name as one of
        ''' the function set's drop functions.
        ''' </summary>
        Friend Function CanDrop(data As IDataObject, functionSet As FunctionSet) As Boolean
            ' Returns False for foreign data objects or a missing function set, because
            ' GetDropFunctions then yields nothing.
            Return GetDropFunctions(ReadDragData(data), functionSet).Any()
        End Function

        ''' <summary>
        ''' Calls each matching drop function with the key fields of the target row and the sender
        ''' fields of the dragged contracts of its name.
        ''' </summary>
        Friend Sub ExecuteDrop(data As IDataObject, appFunctionManager As ApplicationFunctionManager, functionSet As FunctionSet, configId As String, dataSource As DataSource, keyFields As List(Of KeyFieldValues))
            ' For each matching drop function, passes the sender fields of every dragged contract
            ' with the same name. For example, two contracts named X and one named Y give function
            ' X two field lists.
            Dim dragData = ReadDragData(data)
            ' The matching functions are collected before any of them is called.
            For Each func In GetDropFunctions(dragData, functionSet).ToList()
                appFunctionManager.CallApplicationFunctionDragDrop(func, configId, dataSource, keyFields, dragData.Where(Function(c) c.Name = func.Name).Select(Function(c) c.GetSenderFields()).ToList())
            Next
            ' After the drop functions run, the list refreshes and drops its selection when the
            ' selected item is gone, if the drag data asks for it.
            If dragData IsNot Nothing AndAlso dragData.RefreshAutomatically Then
                NotifyRefreshData(True, True)
            End If
        End Sub

        Friend Sub ResetDragDrop()
            _dragData = Nothing
        End Sub

        Private Shared Function ReadDragData(data As IDataObject) As PartDragData
            ' Yields Nothing for a null data object, or when it carries no PartDragData.
            Return If(data Is Nothing, Nothing, TryCast(data.GetData(GetType(PartDragData)), PartDragData))
        End Function

        Private Shared Function GetDropFunctions(dragData As PartDragData, functionSet As FunctionSet) As IEnumerable(Of [Function])
            If dragData Is Nothing OrElse functionSet Is Nothing Then Return Enumerable.Empty(Of [Function])()
            ' Matches by name only functions whose FunctionCall is of type Drop.
            Return functionSet.Functions.Where(Function(f) f.FunctionCall IsNot Nothing AndAlso f.FunctionCall.Type = FunctionCallType.Drop AndAlso dragData.Any(Function(c) c.Name = f.Name))
        End Function

#End Region
    End Class

End Namespace
