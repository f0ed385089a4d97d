Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Editors
Imports Microsoft.Win32
Imports Renlarex.Core.Data
Imports Renlarex.Core.Diagnostics
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.DataEdit.View
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataFieldMultiEdit
Imports Renlarex.Shared.ControlCenter.Controller.Tools
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.DataEdit

	Partial Public Class DataEditPartControl
		Inherits PartControlBase
		Implements IDisposable

		''' <summary>
		''' This marker key can come with the loaded data. SetViewModelProperties removes it and
		''' treats the record as new template data.
		''' </summary>
		Private Const IsNewTemplateData = "$$$IsNewTemplateData$$$"
		Private _state As View.DialogState = View.DialogState.Edit
		Private _view As View.DataEditPartView
		Private _waitGraphicTimer As Timers.Timer
		Private Const ApplyViewModelWhileViewModelIsLoading As Boolean = True
		Private ReadOnly _applicationFunctionManager As ApplicationFunctionManager

		Public ReadOnly Property MyMetadata() As DataEditPart
			Get
				Return CType(Metadata, DataEditPart)
			End Get
		End Property

		Sub New(host As IHost, metadata As DataEditPart, isPreview As Boolean)
			MyBase.New(host, metadata, isPreview)
			If Guid.TryParse(MyMetadata.UuidValue, ParentGuid) Then
				ParentGuid = New Guid(MyMetadata.UuidValue)
			End If
			' Without a valid ConfigurationId, each instance gets its own new GUID.
			If Not Guid.TryParse(MyMetadata.ConfigurationId, MyGuid) Then
				MyGuid = Guid.NewGuid
			End If
			LoadPartDataParallel = True
			ShouldSaveRecentLists = True
			_applicationFunctionManager = New ApplicationFunctionManager(host)

			' The timer fires once per Start. Elapsed runs on a pool thread, so the handler
			' marshals to the dispatcher.
			_waitGraphicTimer = New Timers.Timer
			_waitGraphicTimer.AutoReset = False
			AddHandler _waitGraphicTimer.Elapsed, New Timers.ElapsedEventHandler(AddressOf OnWaitGraphicTimedEvent)
		End Sub

		Public Property ParentGuid As Guid
		Public Property MyGuid As Guid
		Public Property MasterDrilldownParams As DrilldownParameter = Nothing

		Public Event ShowWindowsNotificationEvent(text As String)
		Public Event ClosePartProgrammatically As EventHandler
		Public Event MaximizePartProgrammatically As EventHandler
		Public Event MinimizePartProgrammatically As EventHandler

		Protected Overrides Sub InitializeView(dataIn As Object)
			Throw New NotSupportedException()
		End Sub

		Public Overrides Function GetSpecificAppContext() As ApplicationContext
			If Not IsAppInfoAvailable() Then
				Return Nothing
			End If
			' Correlation id and part context are both set to this part's key, so log entries can
			' be told apart per part instead of sharing the portal start id.
			Dim appContext = Host.AppInfo.Clone
			' Der CorrelationId aus dem Hostappcontext, also dem Portalstart, wird sonst für alle Parts verwendet.
			appContext.CorrelationId = Metadata.KeyValue
			appContext.PartContext = Metadata.KeyValue

			appContext.SubContext = String.Empty

			Return appContext
		End Function

		Protected Overrides Async Function InitializeViewAsync(dataIn As Object, precreatePartViewResult As Object) As Task

			' Only a DialogState input changes the state; any other input keeps the current one,
			' which defaults to Edit.
			If TypeOf dataIn Is View.DialogState Then
				State = CType(dataIn, View.DialogState)
			End If

			' precreatePartViewResult must be a PartInitializeControl. If precreation failed, only
			' the error view is shown and nothing else runs.
			Dim partInitializeControl As PartInitializeControl = CType(precreatePartViewResult, PartInitializeControl)
			If partInitializeControl.Exception IsNot Nothing Then
				ShowLoadError(partInitializeControl.Exception)
				Return
			End If

			' Without precreate data only the actions are run (they take the place of the
			' dialog).
			If partInitializeControl.Data Is Nothing Then
				Await InitializeViewAsyncReady(partInitializeControl.Actions)
				Return
			End If
			' The actions start before the precreate data is unpacked and are awaited first, so
			' they have finished before the view is initialized with that data.
			Dim actionsTask As Tasks.Task = partInitializeControl.Actions.ExecuteAsync(CancellationToken.None)

			Dim precreateTask As PrecreatePartViewResult = CType(partInitializeControl.Data, PrecreatePartViewResult)

			Await actionsTask

			Await InitializeViewAsyncReady(precreateTask)


		End Function


		Private Sub OnShouldParentShowSearchControl(sender As Object, e As EventArgs)
			If _view IsNot Nothing Then
				' Without visibility args, the view decides the search control visibility itself.
				Dim visibilityEventArgs = TryCast(e, VisibilityEventArgs)
				If visibilityEventArgs IsNot Nothing Then
					_view.ShowSearchControl(visibilityEventArgs.NewVisibility)
				Else
					_view.ShowSearchControl()
				End If
			End If
		End Sub

		Private Sub OnShouldParentUpdateButtonBar(sender As Object, e As EventArgs)
			If _view IsNot Nothing Then
				_view.UpdateButtonBar()
			End If
		End Sub

		Private Sub OnGetDataPart(sender As Object, e As GetDataPartEventArgs)
			' The args stay untouched unless view, view model and metadata all exist, so the
			' navigation part receives empty fields while the form is still being built.
			If _view IsNot Nothing AndAlso _view.ViewModel IsNot Nothing AndAlso _view.ViewModel.Metadata IsNot Nothing Then
				e.DataPart = _view.ViewModel.Metadata
				e.DataPartView = _view
				e.DataPartViewModel = _view.ViewModel
			End If
		End Sub

		Private Sub EnqeueLogRenderFinishedMessages(startTime As Long)
			'Höhere Priorität als Eventbased Load Data Picture Background
			Dispatcher.BeginInvoke(New Action(Sub()
																					'Logging für Zeitmessung der Gesamtdauer einer Erfassung.
																					TraceLog.Logger.LogTime("DataEditPartControl_RenderingFinished", startTime, String.Format(Globalization.CultureInfo.InvariantCulture, "Render view for part '{0}'", If(MyMetadata Is Nothing, "<leer>", MyMetadata.KeyValue)), TryGetAppInfoCorrelationId)

																					If PartHelperPublic.LogTimeLastTaskPaneItemClickToLoadPart Then
																						'Logging für Zeitmessung zwischen Auswahl Aufgabe und Anzeigen des Forms
																						Dim lf = PartHelperPublic.LastTaskPaneItemClickTime
																						' Zero means no click time was recorded, so there is
																						' nothing to measure against.
																						If lf <> 0 Then
																							TraceLog.Logger.LogTime("Last TaskPaneItem click to DataEdit rendered", lf, If(MyMetadata Is Nothing, "<leer>", MyMetadata.KeyValue), TryGetAppInfoCorrelationId,
																																			System.Threading.Timeout.InfiniteTimeSpan, TimeSpan.FromSeconds(0))
																						End If
																					End If
																				End Sub), DispatcherPriority.Render)

		End Sub

		<DebuggerStepThrough()>
		Private Function PostInitializeAfterRenderingFinishedAsync(view As View.DataEditPartView, viewModel As View.DataEditPartViewModel) As Task

			AppInfoTask = GetAppInfoTask()

			EnqeueLogRenderFinishedMessages(HighResolutionTimer.Now)

			'Bei Verwendung von BusinessObjects (z.B. beim Neu-Anlegen einer Transaktion) ist der Task oben, der den
			'Code zum suchen des Parents hat, schneller und gibt Null zurück. Erst nach dem Neu-Anlegen ist die Transaktion im Index.
			'Aus Performancesicht macht es allerdings Sinn, das Parent nicht in der Hauptmethode der Erfassung zu suchen, weil wir
			'dafür keine einfache Lösung gefunden haben und der Task immer aufgerufen wird.
			'Ziel des Tasks mit den beforedbreferences: Die Infos zu den DBRs neu zu laden, bevor die DBR zum ersten Mal aufgemacht wird.
			'Für den Fall, dass man die Erfassung aufmacht, in der DBR ganz oft den Inhalt ändert und dann wieder zumacht. Dann führt sonst
			'jede Änderung zu dem Nachladen der Infos (öffnen Fokusfeld in der DBR Liste, usw.).
			Dim postInitializeTask As Task = PostInitializeAfterRenderingFinishedAsync()

			'Wir müssen warten, bis das Rendern der Erfassung abgeschlossen ist und alles gebunden ist. Nach dem InitalzeViewModelAsync ist das Rendern noch nicht fertig.
			'InitalzeViewModelAsync wartet nicht auf die Fertigstellung der View, wird aber in einem anderen Thread aufgerufen.
			'Fertigstellung der View wird durch den Threadfreien PostInitializeAfterRenderingFinishedTask verfolgt.
			'Als Folge dürfen wir hier nur mit Commandos arbeiten, die via Dispatcher ausgeführt werden, also Mutlithread- und Threadsafe sind.
			Dim renderTask = ExecuteAfterRenderingFinishedAsync(Function()
																														' The deferred field controls are created only once rendering is finished,
																														' when the bindings are in place.
																														viewModel.PostInitializeAfterRenderingFinished()
																														'Führt eine Loadaction mit Cache aus, aber lässt sie erst wirken wenn das Rendering abgeschlossen ist
																														Return postInitializeTask
																													End Function)
			Return renderTask
		End Function

#If False Then ' Straggler of another version, called from nowhere: SelectedItem, CurrentDataFields, InitializeDataFields and DrilldownParameter.IsProgrammaticalDrilldown exist nowhere.
		Friend Async Function InitializeDetailView(selectedItem As RowViewModel) As Task

			'An asynchronen Calls erwischen wir häufig zuerst einen anderen Part
			'Falls genau hier passiert, dann braucht die InitializeDetailView gar nicht erst ausgeführt zu werden
			If selectedItem IsNot _view.ViewModel.SelectedItem Then Return

			' For a programmatic drilldown, field loading is suspended around control
			' initialization and resumed afterwards.
			If Not MasterDrilldownParams Is Nothing AndAlso MasterDrilldownParams.IsProgrammaticalDrilldown Then
				_view.ViewModel.CurrentDataFields.PrepareLoad()
				Await _view.ViewModel.CurrentDataFields.InitializeControlsAsync(selectedItem)
				_view.ViewModel.CurrentDataFields.ResumeLoading()
			Else
				Await _view.ViewModel.InitializeDataFields(selectedItem)
			End If

		End Function
#End If
		''' <summary>
		'''     verarbeitet beim Erzeugen den Event, um die Daten zu laden und zu initialisieren. Dieser Task läuft schon mal in einem anderen Thraed, der dann während der Initialisierung mit dem UI Thraed synchronisiert wird.
		''' </summary>
		''' <returns></returns>
		Protected Overrides Function PrecreatePartViewAsync(cancellationToken As CancellationToken) As Task(Of Object)
			Throw New NotSupportedException()
		End Function

		<DebuggerStepThrough()>
		Protected Overrides Function PrecreatePartViewAsync(loadDataAwaitable As Task(Of WorkerOut), cancellationToken As CancellationToken) As Task(Of Object)
			Dim exc As Exception = Nothing
			Dim waitingTask As WaitingTaskCollection
			Try

				'Leere Erfassung infolge Benutzeraktion (BOSearch) wird sofort geschlossen
				waitingTask = CloseDialogTaskEmptyOpenTransactionAsync()
				If Not waitingTask Is Nothing Then
					Return Task.FromResult(Of Object)(New PartInitializeControl(waitingTask))
				End If

				'Löschvorgang wird sofort ausgeführt.
				waitingTask = DeleteDialogAwaitLoadDataAsync(loadDataAwaitable, cancellationToken)
				If Not waitingTask Is Nothing Then
					Return Task.FromResult(Of Object)(New PartInitializeControl(waitingTask))
				End If
				'Wenn der DataEdit Part als Part vorhanden ist, dann wird einfach der bereits vorhandene Part angezeigt, sonst passiert
				'das Normale, dieser Part wird als Part geöffnet.


				'PostInitializeAfterRenderingFinishedTask bevor LoadDataAsync, denn das Kommando vom Event ist synchron ausgeführt (und nicht als Task deklariert).
				'Wann immer die Erfassung aufgemacht wird, wird der DataTemplateaction sofort ausgeführt.
				'Damit wirklich immer alle Daten da sind (wie manchmal vorher der Fall), lassen wir den DataTemplateaction zuerst fertig laufen
				Dim task1 = Task.Run(Function()
																' Ausführung der Loadactions/Filterungen (DB-Refresh) soll nicht alleine abgearbeitet werden, sondern immer erst nach der DataTemplate Action.
																' damit es in der Ausführung nicht zu einem Deadlock kommt und die Filterung erst nach der DTA mit dem Refresh ausgeführt wird
																loadDataAwaitable.Wait()

																Return loadDataAwaitable
															End Function, cancellationToken)
				Dim exc2 As Exception

				' Im Standardfahl ist es falsch den Task erst während des Ladens zu starten und die Condition in 1. Linie anzuzweifen.
				' Es geht um den Fall, dass man eine Erfassung neu öffnet.

				Dim actions As New WaitingTaskCollection
				Dim viewTask = CreateViewAwaitTaskAsync(
					Function() InitializeViewModelAsync(Nothing, Nothing),
					Sub()
						Try
							exc = CloseDialogEmptyOpenTransactionAfterInitializeViewModel(task1.Result)

						Catch exc2
						End Try
					End Sub, Nothing, actions, cancellationToken)


				' in der InitializeView-Sub wird mittles LoadData( ) der Event initialisiert, um allfällige notwendige Loadactions auszuführen
				Return Task.FromResult(Of Object)(New PartInitializeControl(actions) With {.Data = New PrecreatePartViewResult With {.View = viewTask, .ViewModel = _view.ViewModel}})

			Catch e As Exception
				' Any failure is rethrown from Finally, so no PartInitializeControl is returned
				' for it.
				exc = e

			Finally
				If exc IsNot Nothing Then
					Throw exc
				End If
			End Try
		End Function

		<DebuggerStepThrough()>
		Private Function CreateViewAwaitTaskAsync(createViewTask As Func(Of Task), initDockManagerTask As Action, view As View.DataEditPartView, actions As WaitingTaskCollection, cancellationToken As CancellationToken) As Task(Of View.DataEditPartView)
			' Creating the continuation is serialized with other users of TaskObject.
			SyncLock TaskObject
				TraceLog.Logger.LogTime("Init DataEditPart in DataEditPartControl.InitializeView", HighResolutionTimer.Now, Function() $"Create initialization view task. Wait for initialization task/Create view task '{Metadata.Name}'", TryGetAppInfoCorrelationId)
				Dim nextTask = createViewTask().ContinueWith(Of View.DataEditPartView)(
					Function(t As Task)
						Dim v As View.DataEditPartView = If(view, _view)
						If Not t.Exception Is Nothing Then Throw t.Exception
						initDockManagerTask()
						' This is a synchronous no-op on the dispatcher, so the view is returned
						' only after the UI thread has taken a call, and this pool thread blocks
						' until then.
						Dispatcher.Invoke(Of Object)(Function() False)

						TraceLog.Logger.LogTime("Init DataEditPart in DataEditPartControl.InitializeView", HighResolutionTimer.Now, Function() $"Create initialization view task. Create view task created '{Metadata.Name}'", TryGetAppInfoCorrelationId)

						Return v
					End Function, cancellationToken
				)
				Return nextTask
			End SyncLock
		End Function

		Friend Property State As View.DialogState
			Get
				Return _state
			End Get
			Set(value As View.DialogState)
				_state = value
			End Set
		End Property

		<DebuggerStepThrough()>
		Private Function InitializeViewModelAsync(viewModel As View.DataEditPartViewModel, Optional customActionBeforeAwaitPostInitializingTasks As Func(Of Task) = Nothing) As Task

			TraceLog.Logger.LogTime("Init DataEditPart in InitializeViewModelAsync", HighResolutionTimer.Now, Function() $"Create initialization view model '{Metadata.Name}'", TryGetAppInfoCorrelationId)

			Dim startTime As Long = HighResolutionTimer.Now
			Dim initializeTask As Task = ExecuteAsyncAction(
													Function(t As CancellationToken) InitializeCoreAsync(), CancellationToken.None, $"Init DataEditPart to execute {NameOf(InitializeCoreAsync)}", skipInitializeTask:=True)


			' ContinueWith without options runs even when initializeTask faulted or was canceled.
			' Unwrap makes the returned task finish with the post-initialization task.
			Dim initializedAfterInitialized = initializeTask.ContinueWith(
				Function(t As Task)
					TraceLog.Logger.LogTime("Init DataEditPart in InitializeViewModelAsync", startTime, Function() $"Initialize part '{Metadata.Name}'", TryGetAppInfoCorrelationId)
					Return PostinitializeViewModelAfterInitializedAsync(viewModel, customActionBeforeAwaitPostInitializingTasks)
				End Function, CancellationToken.None).Unwrap
			Return initializedAfterInitialized
		End Function


		Private Sub SetViewModelProperties(viewModel As View.DataEditPartViewModel, dataActionResult As DataActionResult(Of DataContainer))

			Dim startTime As Long = HighResolutionTimer.Now


			If MyMetadata Is Nothing Then
				Throw New ArgumentNullException("MyMetadata")
			End If

			If viewModel Is Nothing Then
				Throw New ArgumentNullException("viewModel")
			End If

			' Any status other than OK or ConcurrencyError counts as a failure: server messages
			' are shown and the model is left as it was. A concurrency error still loads the
			' returned data. A null result takes the success branch with an empty Row.
			If Not dataActionResult Is Nothing AndAlso
				 dataActionResult.Status <> DataActionResultStatus.Success AndAlso dataActionResult.Status <> DataActionResultStatus.ConcurrencyError Then

				If Not viewModel.NavigationPartControl Is Nothing Then
					viewModel.NavigationPartControl.EditDataLoadedWithoutChanges()
				End If

				viewModel.ShowServerError(dataActionResult.Messages)

			Else
				If Not viewModel.DataFields Is Nothing Then
					' This passes the state from before the reload, because viewModel.State is
					' only replaced with Me.State further down.
					viewModel.DataFields.OnSaveOrDiscard(viewModel.State = DialogState.Create)
				End If
				Dim isTemplateData = False
				If Not dataActionResult Is Nothing AndAlso Not dataActionResult.Data Is Nothing Then
					' The template marker is cleared to NoValue so it does not stay in the model,
					' and it forces the selection list to re-initialize below.
					If dataActionResult.Data.GetValue(Of Boolean)(IsNewTemplateData) Then
						dataActionResult.Data(IsNewTemplateData) = NoValue.Value
						isTemplateData = True
					End If
					viewModel.Model = dataActionResult.Data

				Else
					viewModel.Model = New Row()
				End If

				viewModel.State = Me.State
				If viewModel.IsDataEditErfassungen Then
					' First throws if the form has no pages, so forms of this kind must define at
					' least one page.
					viewModel.SelectPage(viewModel.Pages.First())
				End If

				Select Case viewModel.State
					Case DialogState.Create
						viewModel.RecordsInfo = CType(MyMetadata, Part).Title & " (" & My.Resources.Resources.NewRecord & ")"
						'In der DummyCreate Datenerfassung gibt es keine Messages. Insbesondere kann es da passieren, dass selbst wenn das Ereignis dafür geworfen wird, die MessageCollection uns trotzdem auf Null zurückliefert.
						If Not dataActionResult Is Nothing Then
							viewModel.LoadData(dataActionResult.Messages, "Init DataEdit")
						Else
							viewModel.ResetData()
							viewModel.LoadData(Nothing, "Init DataEdit")
						End If
					Case DialogState.Edit
						viewModel.LoadData(dataActionResult.Messages, "Init DataEdit")
						'Ein ähnlicher Aufruf erfolgt auch bei DbReference.vb / OnItemExpandedChanged
						If Not viewModel.NavigationPartControl Is Nothing Then
							viewModel.NavigationPartControl.NotifySelectItem(viewModel.Model, True)
						End If
				End Select


				If viewModel.HasNavigationPart Then

					' The selection is re-initialized only when the dialog is not parked for
					' reopening. The ignore flag is cleared again after this block in every case.
					If viewModel.IgnoreNavigationSelectionMacroCallbacks OrElse isTemplateData Then
						If Not viewModel.NavigationPartControl.SelectionViewModel Is Nothing Then
							If Not _isDialogCurrentlyCached Then
								viewModel.NavigationPartControl.SelectionViewModel.Init()
								viewModel.IgnoreNavigationSelectionMacroCallbacks = False
							End If
						End If
					End If
					viewModel.NavigationPartControl.IsDeferredRefresh = False
				End If

				viewModel.IgnoreNavigationSelectionMacroCallbacks = False

			End If

			TraceLog.Logger.LogTime("DataEditPartControl_SetViewModelProperties", startTime, Function() String.Format(Globalization.CultureInfo.InvariantCulture, "Set viewmodel properties for part '{0}'", CType(MyMetadata, Part).Name), If(IsAppInfoAvailable(), Host.AppInfo.CorrelationId, ""))
		End Sub


		Private Sub OnMasterItemSelectionChanging(sender As Object, e As ItemSelectionChangingEventArgs)

			' The task is added to the args so the navigation part can await it before finishing
			' the selection change.
			e.AddTask(OnMasterItemSelectionChangingInternalAsync(sender, e))


		End Sub

		Private Async Function OnMasterItemSelectionChangingInternalAsync(sender As Object, e As ItemSelectionChangingEventArgs) As Task

			Await e.AwaitTasks()
			If e.Cancel Then
				Return
			End If
			If sender Is Nothing Then
				Return
			End If
		End Function

		Private Sub OnMasterItemSelected(sender As Object, e As ItemSelectedEventArgs)

			If _view.ViewModel IsNot Nothing AndAlso _view.ViewModel.NavigationPartControl IsNot Nothing Then

				MasterDrilldownParams = e.Parameter
				UpdateDetailPart()
			End If
		End Sub

		Public Sub UpdateDetailPart()
			'Bei leerem Filter stellt wollen wir auch alle zeigen
			HasMasterSelectedData = Not MasterDrilldownParams Is Nothing
			Metadata.Drilldown = MasterDrilldownParams
			Update(True, False)

		End Sub

		Private Sub OnMasterAsyncLoadCompleted(sender As Object, e As AsyncLoadCompletedEventArgs)
			AsyncLoadCompletedUI()


			_view.ViewModel.RefreshMasterTitle()

			If _view.ViewModel.IsDataEditStammdaten AndAlso _view.ViewModel.NavigationPartControl IsNot Nothing Then
				If TypeOf _view.ViewModel.NavigationPartControl Is ListPartControl Then
					Dim lv As ListPartView = TryCast(CType(_view.ViewModel.NavigationPartControl, ListPartControl).Content, ListPartView)
					If lv IsNot Nothing Then
						' The filter panel content is created from the template only once. Later
						' loads just rebind it to the current list view model.
						If _view.ListPartFilterPanel.Content Is Nothing Then
							Dim tp = UIHelper.GetResource(Of DataTemplate)(_view, "DataEditListPartFilterControlTemplate")
							_view.ListPartFilterPanel.Content = tp.LoadContent()
						End If
						CType(_view.ListPartFilterPanel.Content, FrameworkElement).DataContext = lv.ViewModel
						CType(_view.SearchControl, DevExpress.Xpf.Grid.GridSearchControlBase).View = lv.ListTableView
						CType(_view.SearchControl, SearchControl).ShowCloseButton = False
					End If
				End If

				If TypeOf _view.ViewModel.NavigationPartControl Is Control Then
					' The navigation part is skipped by Tab navigation.
					CType(_view.ViewModel.NavigationPartControl, Control).IsTabStop = False
				End If
			End If
		End Sub

		Private Sub OnAcceptSelectedRow(sender As Object, e As AcceptSelectedRowEventArgs)
			' A row accepted in the navigation list is marked handled, and Enter never accepts a
			' row.
			e.Handled = True
		End Sub

		Private Sub OnCanAcceptRowWithEnter(sender As Object, e As CanAcceptRowWithEnterEventArgs)
			e.Handled = True
			e.CanAcceptRow = False
		End Sub


		Private Sub CreateNavigationPartControl(navigationPartMetadata As Part, factory As PartFactory)
			' Every handler added here must also be removed in Release, or the navigation part
			' keeps this control alive.
			Dim navigationPartControl = CType(factory.CreatePartControl(navigationPartMetadata, False), INavigationPartControl)
			navigationPartControl.HasDataEditParent = True
			navigationPartControl.DataEditServiceGuid = ServiceGuid
			AddHandler navigationPartControl.ItemSelectionChanging, AddressOf OnMasterItemSelectionChanging
			AddHandler navigationPartControl.ItemSelected, AddressOf OnMasterItemSelected

			AddHandler navigationPartControl.AsyncLoadCompleted, AddressOf OnMasterAsyncLoadCompleted

			AddHandler navigationPartControl.AcceptSelectedRow, AddressOf OnAcceptSelectedRow

			AddHandler navigationPartControl.CanAcceptRowWithEnter, AddressOf OnCanAcceptRowWithEnter
			AddHandler navigationPartControl.GetDataPart, AddressOf OnGetDataPart
			AddHandler navigationPartControl.ShouldParentUpdateButtonBar, AddressOf OnShouldParentUpdateButtonBar
			AddHandler navigationPartControl.ShouldParentShowSearchControl, AddressOf OnShouldParentShowSearchControl
			AddHandler navigationPartControl.MacroCommandViaDataEditEvent, AddressOf OnMacroCommandViaDataEdit

			' Wenn es als Navigation Part die Druckfunktion gibt, wird diese nicht aktiviert,
			'                             da sie keine Daten drucken kann (nur Vorlagen) -> TableView als Template um eine Aufgabe erweitert
			navigationPartControl.Initialize()
			navigationPartControl.IsActive = True

			_view.ViewModel.NavigationPartControl = navigationPartControl
			DirectCast(navigationPartControl, IPartControl).Prepare(True)
			navigationPartControl.Activate()
		End Sub

		Private Sub OnMacroCommandViaDataEdit(sender As Object, e As MacroCommandViaDataEditEventArgs)
			If _view IsNot Nothing AndAlso _view.ViewModel IsNot Nothing Then
				_view.ViewModel.DataFields.RaiseMacroCallback(e.Args, e.MacroFieldname)
			End If
		End Sub

		Private Sub SetDetailsState(viewModel As View.DataEditPartViewModel)
			Dim val As String
			If viewModel.IsDataEditErfassungen Then
				' Only pages with Position above zero read a saved detail visibility, e.g. the key
				' "Orders.Level.1.Visible" for page "Orders". CBool throws on text that is not a
				' boolean.
				For Each page In viewModel.Pages.Where(Function(p) p.Position > 0)
					val = viewModel.TryGetConfigValue(page.Name & ".Level.1.Visible")
					If Not String.IsNullOrEmpty(val) Then
						page.DetailVisible = CBool(val)
					End If
					If page.MainViewModel IsNot Nothing Then
						page.MainViewModel.NotifyDetailGroupExpandedChanged(page.Name, page.DetailVisible)
					End If
				Next
			Else
				' Without a saved value, the navigation list is shown expanded.
				val = viewModel.TryGetConfigValue(viewModel.Metadata.Name & ".List.Hidden")
				If String.IsNullOrEmpty(val) Then
					viewModel.IsNavigationPartCollapsed = False
				Else
					viewModel.IsNavigationPartCollapsed = CBool(val)
				End If
			End If
		End Sub

		''' <summary>
		''' The token is copied to a local because a ByRef parameter cannot be used inside a lambda.
		''' </summary>
		Protected Overrides Function LoadData(workerIn As WorkerIn, ByRef cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Object
			Dim token As CancellationToken = cancellationToken
			Return TaskHelper.RunSync(Of Object)(Function() LoadDataAsync(workerIn, token, progress))
		End Function

		Protected Overrides Async Function LoadDataAsync(workerIn As WorkerIn, cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Task(Of Object)

			' Cache leeren, wenn Dialog nicht gecacht ist.
			' Folgende Reihenfolge beim Update von DataEdit muss eingehalten werden:
			' 1. LoadDataAsync die referenzierten Daten zu laden bzw. aus dem Server abzufragen
			' 2. InitializeDetailView  UI übergreifenden ViewModelaufbau
			' 3. InitializeViewModel  finaler Update im viewmodel

			Dim appInfoCorrelationID = TryGetAppInfoCorrelationId()


			Return Await GetMacroRecordCreateInfoAsync()

		End Function

		Public Overrides Sub OpenProperties()
			' This toggles between Edit and Layout; any other state switches to Edit.
			If ((CType(CType(Content, DataEditPartView).ViewModel, DataEditPartViewModel).State).Equals(DialogState.Edit)) Then
				CType(CType(Content, DataEditPartView).ViewModel, DataEditPartViewModel).State = DialogState.Layout
			Else
				CType(CType(Content, DataEditPartView).ViewModel, DataEditPartViewModel).State = DialogState.Edit
			End If
		End Sub

		Protected Overrides Function ShouldSaveConfiguration() As Boolean
			' No configuration is saved while the dialog is parked.
			If _isDialogCurrentlyCached OrElse Not MyBase.ShouldSaveConfiguration() Then Return False

			Return True
		End Function

		Protected Overrides Sub PrepareForSaving()
		End Sub

		Public Overrides Sub SaveChildConfigurations(core As IRealTimeDataCore, withUi As Boolean)
			If Not _view Is Nothing AndAlso Not _view.ViewModel Is Nothing AndAlso Not _view.ViewModel.NavigationPartControl Is Nothing Then
				_view.ViewModel.NavigationPartControl.SaveConfiguration()
			End If
		End Sub

		<DebuggerStepThrough()>
		Protected Overrides Function UpdateViewAsync(withData As Boolean, cancellationToken As CancellationToken, Optional ignoreHighResourcesFlag As Boolean = False, Optional deleteFilters As Boolean = False) As Task
			'Evaluiere vorhandene Baumansicht, wenn neuer Drilldown

			Dim startTime As Long = HighResolutionTimer.Now

			' The logged time covers only starting the update, since the task is returned without
			' being awaited.
			Dim updateTask = MyBase.UpdateViewAsync(withData, cancellationToken, ignoreHighResourcesFlag, deleteFilters)

			TraceLog.Logger.LogTime("Update DataEdit UpdateViewAsync", startTime, Function() $"Update view {withData}")

			Return updateTask
		End Function

		Protected Overrides Function UpdatePartialDoWorkAsync(workerIn As WorkerIn, cancellationToken As CancellationToken, progress As IProgress(Of PartControlProgress)) As Task(Of Object)
			Return LoadDataAsync(workerIn, cancellationToken, progress)
		End Function

		Protected Overrides Sub UpdatePartialCompleted(workerOut As WorkerOut)
			AsyncLoadCompletedUI()
			' Only a successful, non-canceled result with data is applied. The busy indicator is
			' removed in every case.
			If Not workerOut.CancelWorker AndAlso workerOut.Error Is Nothing AndAlso Not workerOut.Data Is Nothing Then

				If Not _view Is Nothing AndAlso Not _view.ViewModel Is Nothing Then
					Dim dataActionResult = CType(workerOut.Data, DataActionResult(Of DataContainer))
					SetViewModelProperties(_view.ViewModel, dataActionResult)
				End If

			End If
		End Sub


		Protected Overrides Sub UpdateSynchronousCompleted(dataIn As Object)
			If Not dataIn Is Nothing Then
				Dim dataActionResult = CType(dataIn, DataActionResult(Of DataContainer))
				SetViewModelProperties(_view.ViewModel, dataActionResult)
			End If
		End Sub

		Private Sub AsyncLoadCompletedUI()
			' This stops a pending delayed indicator and removes the indicator if it is shown.
			_waitGraphicTimer.Stop()

			_view.RemoveWaitGraphic()
		End Sub

		Protected Overrides Function GetKeyFields() As List(Of FieldElement)
			Return Nothing
		End Function

		Protected Overrides Sub PreloadDataReferenceCache(cancellationToken As CancellationToken)
			Dim startTime = HighResolutionTimer.Now
			' Fields in groups with LevelBasedOn, and fields with their own DataReferenceFilter,
			' are not preloaded. Cancellation is checked once per field.
			Dim groupNames As List(Of String) = (From group In MyMetadata.FieldGroups
																						Where Not String.IsNullOrWhiteSpace(group.LevelBasedOn)
																						Select group.Name
																					 ).ToList

			For Each field In MyMetadata.Fields.Where(Function(p) Not groupNames.Contains(p.GroupName) And String.IsNullOrEmpty(p.DataReferenceFilter))

				If cancellationToken.IsCancellationRequested Then Exit For

				' Direct references load with an empty key filter, while sub-part template fields
				' use the sub-part's key.
				Dim keyFilerValue = String.Empty
				If Not field.DataReference Is Nothing Then
					PreloadDataReference(field.DataReference, keyFilerValue)
				End If

				If Not field.SubPart Is Nothing Then

					keyFilerValue = field.SubPart.KeyValue
					' Konstante Templates und Systemfelder werden ignoiert
					For Each templateField In field.SubPart.Templates.GetItemEx("Standard").Fields
						If Not templateField.DataReference Is Nothing AndAlso templateField.DataReferenceFilter Is Nothing Then
							PreloadDataReference(templateField.DataReference, keyFilerValue)
						End If
					Next

				End If
			Next
			TraceLog.Logger.LogTime("DataEditControl_PreloadDataReferenceCache", startTime, $"Part='{MyMetadata.Name}'")

		End Sub

		Public Overrides ReadOnly Property CanEditProperties As Boolean
			Get
				Return False
			End Get
		End Property


		Public Overrides ReadOnly Property CanClosePart As Boolean
			Get
				Dim ReturnValue As Boolean = True
				' A busy part refuses to close and notifies the user. Otherwise pending edits are
				' pushed from the view before TryAbort decides. Content of any other type closes
				' without asking.
				If Me.IsBusy Then
					ShowWindowsNotification(PartHelperPublic.GetMessageBusy(Metadata))
					Return False
				End If

				Dim viewModel = TryCast(Me.Content, DataEditPartView)
				If Not viewModel Is Nothing Then
					viewModel.ViewModel.RaiseUpdateSourceFromView()
					ReturnValue = viewModel.ViewModel.TryAbort
				End If
				Return ReturnValue
			End Get
		End Property
		''' <summary>
		'''     wird verwendet, um allfällige Macro Anweisungen aufzurufen
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Friend ReadOnly Property AppFunctionManager() As ApplicationFunctionManager
			Get
				Return _applicationFunctionManager
			End Get
		End Property

		Public Overrides Sub CloseDialog()
			CloseMainLightbox()
			RaiseEvent ClosePartProgrammatically(Me, EventArgs.Empty)
		End Sub

		Public Overrides Sub MaximizeDialog()
			RaiseEvent MaximizePartProgrammatically(Me, EventArgs.Empty)
		End Sub

		Public Overrides Sub MinimizeDialog()
			RaiseEvent MinimizePartProgrammatically(Me, EventArgs.Empty)
		End Sub

		Protected Overrides Sub RaiseOnClosePart()
			If Not _view Is Nothing Then
				_view.ViewModel.OnClosePart()
			End If
		End Sub

		Friend ReadOnly Property IsLoading() As Boolean
			Get
				Return _view Is Nothing OrElse _view.ViewModel Is Nothing OrElse _view.ViewModel.IsLoading
			End Get
		End Property

		Protected Overrides Sub OnPreviewKeyDown(e As System.Windows.Input.KeyEventArgs)
			'Workaround für Designkatalog bei der Druckvorschau
			If e.Key = Input.Key.F4 AndAlso (Input.Keyboard.IsKeyDown(Key.LeftCtrl) Or Input.Keyboard.IsKeyDown(Key.RightCtrl)) Then
				RaiseEvent ClosePartProgrammatically(Me, New EventArgs)
			Else
				MyBase.OnPreviewKeyDown(e)
			End If
		End Sub

		Public Overrides Sub ShowWindowsNotification(text As String)
			RaiseEvent ShowWindowsNotificationEvent(text)
		End Sub

		Public Overrides Sub Initialize()
			MyBase.Initialize()
			If Metadata Is Nothing Then
				Return
			End If

			SetService()
		End Sub

		Public Overrides Sub Release()
			If _view IsNot Nothing Then
				If (_view.ViewModel IsNot Nothing) AndAlso (_view.ViewModel.NavigationPartControl IsNot Nothing) Then
					RemoveHandler _view.ViewModel.NavigationPartControl.ItemSelectionChanging, AddressOf OnMasterItemSelectionChanging
					RemoveHandler _view.ViewModel.NavigationPartControl.ItemSelected, AddressOf OnMasterItemSelected
					RemoveHandler _view.ViewModel.NavigationPartControl.AsyncLoadCompleted, AddressOf OnMasterAsyncLoadCompleted
					RemoveHandler _view.ViewModel.NavigationPartControl.AcceptSelectedRow, AddressOf OnAcceptSelectedRow
					RemoveHandler _view.ViewModel.NavigationPartControl.CanAcceptRowWithEnter, AddressOf OnCanAcceptRowWithEnter
					RemoveHandler _view.ViewModel.NavigationPartControl.GetDataPart, AddressOf OnGetDataPart
					RemoveHandler _view.ViewModel.NavigationPartControl.ShouldParentUpdateButtonBar, AddressOf OnShouldParentUpdateButtonBar
					RemoveHandler _view.ViewModel.NavigationPartControl.ShouldParentShowSearchControl, AddressOf OnShouldParentShowSearchControl
					RemoveHandler _view.ViewModel.NavigationPartControl.MacroCommandViaDataEditEvent, AddressOf OnMacroCommandViaDataEdit
					_view.ViewModel.NavigationPartControl.Release()
				End If
			End If
			'Workaround: Leeren von Content um Release Probleme zu umgehen.
			Content = Nothing
			MyBase.Release()
			If _view IsNot Nothing AndAlso _view.ViewModel IsNot Nothing Then
				_view.ViewModel.release()
			End If

		End Sub

		Private Sub SetService()
			Dim service = ServiceManager.Current.GetService(Of BasePartService)(ServiceGuid)
			If service IsNot Nothing Then
				service.Metadata = MyMetadata
			End If
		End Sub

		Private Sub OnWaitGraphicTimedEvent(source As Object, e As Timers.ElapsedEventArgs)
			_waitGraphicTimer.Stop()
			' Content is checked because it is not always a DataEditPartView.
			Dispatcher.BeginInvoke(New Action(Sub()
																					If TypeOf Content Is DataEditPartView Then
																						' View kann DBNull sein, also DataEditPartView enthalten. Dieser Aufruf SHOWWAITGRAPHIC darf nur für DataEditPartView gemacht werden.
																						Dim v As DataEditPartView = CType(Content, DataEditPartView)
																						v.ShowWaitGraphic()
																					End If
																				End Sub), DispatcherPriority.Normal)
		End Sub

		Protected Overridable Sub Dispose(disposing As Boolean)
			If _waitGraphicTimer IsNot Nothing Then
				' A new delegate to the same method and target removes the earlier handler.
				RemoveHandler _waitGraphicTimer.Elapsed, New Timers.ElapsedEventHandler(AddressOf OnWaitGraphicTimedEvent)
				_waitGraphicTimer.Dispose()
				_waitGraphicTimer = Nothing
			End If
		End Sub

		Public Sub Dispose() Implements IDisposable.Dispose
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub

		Friend Function IsFunctionButtonEnabled(functionName As String) As Boolean

			Return _view.IsFunctionButtonEnabled(functionName)

		End Function

		Friend Sub DataClassPreviewKeyDown(sender As Object, e As Input.KeyEventArgs)
			' In this hook, Space runs "ChangeAccounts" instead of typing a space. The key is
			' consumed even when that function is missing.
			If _view.ViewModel.HookName = "Buchungserfassung" AndAlso e.Key = Key.Space Then
				e.Handled = True
				Dim currency As [Function] = _view.ViewModel.Metadata.FunctionSet.Functions.TryGetItem("ChangeAccounts")
				If currency IsNot Nothing Then
					_view.ViewModel.ExecuteMenuFunction(currency)
					If TypeOf sender Is DataClassControl Then
						CType(sender, DataClassControl).AutoComplete.AutoCompleteText1.SelectAll()
					End If
				End If

			End If
		End Sub

		''' <summary>
		''' Returns defaultVal when the key or value is missing, or when reading or converting
		''' fails. Failures are logged.
		''' </summary>
		Private Shared Function GetOption(key As String, defaultVal As Integer) As Integer
			Try
				Using l1Key As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Sage\\Office Line\\MetadataOptions")
					If l1Key Is Nothing Then Return defaultVal

					Return CInt(l1Key.GetValue(key, defaultVal))
				End Using
			Catch ex As Exception
				TraceLog.Logger.LogWarning("Failed get option '{0}': {1}", key, ex)
				Return defaultVal
			End Try

		End Function


		''' <summary>
		''' The option is read once per process on first access; the default is 1.
		''' </summary>
		Private Shared ReadOnly _runtimeCachingOptionKey As Lazy(Of Integer) = New Lazy(Of Integer)(Function() GetOption("RuntimeCachingOption", 1))

		Public Overrides Function PrepareToGetCachedForEmptyReopen() As Boolean
			Dim p = TryCast(Content, DataEditPartView)
			If p Is Nothing Then
				TraceLog.Logger.WithFuncCtx.LogInformation("View is not DataEditPartView.")
				Return False
			End If

			If p.ViewModel Is Nothing Then
				TraceLog.Logger.WithFuncCtx.LogInformation("ViewModel of DataEditPartView is not set.")
				Return False
			End If
			If Not MyMetadata.UseRuntimeCaching Then

				' An option value of 3 allows parking even when the part turns runtime caching
				' off.
				If _runtimeCachingOptionKey.Value = 3 Then
					TraceLog.Logger.WithFuncCtx.LogInformation("RuntimeCaching is 3, UseRuntimeCaching false will be ignored.")
				Else
					TraceLog.Logger.WithFuncCtx.LogInformation("UseRuntimeCaching is not enabled for part '{0}'.", GetPartNameLogging)
					Return False
				End If
			End If

			TraceLog.Logger.WithFuncCtx.LogVerbose("Prepare part '{0}' for caching.", GetPartNameLogging)

			' The configuration is saved before the dialog is marked as parked, because
			' ShouldSaveConfiguration returns False once _isDialogCurrentlyCached is set and the
			' save would then be skipped.
			SaveConfiguration()

			RaiseOnClosePart()


			' From here on, configuration saves and recent-list saves are off until
			' PrepareReopenFinished.
			_isDialogCurrentlyCached = True
			ShouldSaveRecentLists = False


			Dim viewModel As DataEditPartViewModel = p.ViewModel
			If viewModel.NavigationPartControl IsNot Nothing Then
				viewModel.NavigationPartControl.ClearViewForCaching()
			End If

			p.ClearLazies()

			'Damit man es nicht sieht, erstmal die FillingFrame weegmachen bevor der LightBox angezeigt wird
			ExecuteAsyncAction(
				Function(ct As CancellationToken) UIHelper.InkoveAsyncEx(Dispatcher, Function() PostCreateCleanUp(ct), DispatcherPriority.ContextIdle, ct),
				CancellationToken.None).VoidAwait()


			Return True
		End Function

		Public Overrides Async Function PrepareReopenAsync() As Task

			Dim view = CType(Content, DataEditPartView)
			If view Is Nothing Then
				TraceLog.Logger.LogInformation("View is not DataEditPartView.")
				Return
			End If
			Dim viewModel As DataEditPartViewModel = view.ViewModel

			' Reopening reruns view-model initialization, with the master load completion invoked
			' on the UI thread before the post-init tasks are awaited.
			Await InitializeViewModelAsync(viewModel, Function() Dispatcher.InvokeAsync(AddressOf view.OnMasterAsyncLoadCompleted).Task)

		End Function

		Private _isDialogCurrentlyCached As Boolean
		Public Overrides Sub PrepareReopenFinished()
			' This undoes the flags set in PrepareToGetCachedForEmptyReopen.
			_isDialogCurrentlyCached = False
			ShouldSaveRecentLists = True
			MyBase.PrepareReopenFinished()
		End Sub

		Public Overrides ReadOnly Property IsDialogIsCurrentlyCached As Boolean
			Get
				' The dialog counts as parked if either this control or the base reports it.
				If Not _isDialogCurrentlyCached AndAlso Not MyBase.IsDialogIsCurrentlyCached Then
					Return False
				End If
				Return True
			End Get
		End Property

		Private Function GetPartNameLogging() As String
			If Not Metadata Is Nothing AndAlso Not String.IsNullOrWhiteSpace(Metadata.KeyValue) Then
				Return Metadata.KeyValue
			End If
			Return "<unknown>"
		End Function

		''' <summary>
		'''     Setzt eine Instanz der Configurations-Settings der DataEdit aufs Metadata, wenn noch keine vorhanden ist.
		''' </summary>
		''' <returns>True, wenn die Konfiguration vorhanden oder angelegt werden konnte. Sonst False</returns>
		Private Function VerifyMetadataConfiguration() As Boolean
			' Configuration is created on demand. False only when there is no metadata.
			If MyMetadata Is Nothing Then Return False
			If MyMetadata.Configuration Is Nothing Then
				MyMetadata.Configuration = New DataEditConfigurations()
			End If

			Return True
		End Function

		''' <summary>
		'''     Legt sofort eine Konfigurations-Settings Value dieses Parts an. Für DataEdit immer verwenden
		'''     wenn man Werte von ausserhalb der Erfassung abspeichern will. Denn die Konfig-Settings der Erfassung
		'''     kommen sonst beim Speichern der Erfassung mit rein und hätten schon mal die Werte für die Gesamtkonfiguration überschrieben.
		''' </summary>
		''' <param name="key">Key der Config-Settings, welche aktualisiert werden soll.</param>
		''' <param name="val">Neuer Wert</param>
		Public Sub SetConfigValue(Of T)(key As String, val As T)
			Dim strVal As String = String.Empty
			' Nothing is stored as an empty string. ToString formats numbers and dates with the
			' current culture.
			If Not val Is Nothing Then strVal = val.ToString
			SetConfigValue(key, strVal)
		End Sub
		''' <summary>
		'''     Legt sofort eine Konfigurations-Settings Value dieses Parts an. Für DataEdit immer verwenden
		'''     wenn man Werte von ausserhalb der Erfassung abspeichern will. Denn die Konfig-Settings der Erfassung
		'''     kommen sonst beim Speichern der Erfassung mit rein und hätten schon mal die Werte für die Gesamtkonfiguration überschrieben.
		''' </summary>
		''' <param name="key">Key der Config-Settings, welche aktualisiert werden soll.</param>
		''' <param name="val">Neuer Wert</param>
		Public Sub SetConfigValue(key As String, val As String)
			If Not VerifyMetadataConfiguration() Then Return
			' Writing an unchanged value records nothing, so it does not trigger a save. Each key
			' is recorded once.
			Dim item = MyMetadata.Configuration.Where(Function(i) i.Key = key).FirstOrDefault
			If item Is Nothing Then
				MyMetadata.Configuration.Add(New DataEditConfiguration(key, val))
			ElseIf String.Equals(item.Value, val) Then
				Return
			Else
				item.Value = val
			End If

			If Not _changedConfigProperties.Contains(key) Then
				_changedConfigProperties.Add(key)
			End If

		End Sub

		''' <summary>
		'''     Versucht einen Wert aus der DataEditConfiguration von Metadata zu holen.
		''' </summary>
		''' <param name="key">Key der Config-Settings, welche gelesen werden soll.</param>
		''' <returns></returns>
		Public Function TryGetConfigValue(key As String) As String
			If Not VerifyMetadataConfiguration() Then Return Nothing
			Return (From i As DataEditConfiguration In MyMetadata.Configuration
							Where i.Key = key
							Select i.Value).FirstOrDefault
		End Function
		''' <summary>
		'''     Holt zu einem Key der DataEdit Configuration eines MyMetadata Parts den Wert
		'''     aus der Configuration und castet diesen auf den angegebenen Typ.
		''' </summary>
		''' <returns>Den konvertierten Wert aus Metadata.Configuration. Oder den Default, wenn der Wert nicht da ist.</returns>
		Public Function GetConfigValue(Of T)(key As String, defaultValue As T) As T
			Dim value = TryGetConfigValue(key)

			' A missing or blank value gives the default. A failed conversion is logged and also
			' gives the default.
			If Not String.IsNullOrWhiteSpace(value) Then
				Try
					Return CType(Convert.ChangeType(value, GetType(T)), T)
				Catch ex As Exception
					TraceLog.Logger.WithFuncCtx.LogWarning("Failed to convert '{0}' dataedit config value '{1}' to type '{2}':\r\n{3}", key, value, GetType(T).Name, ex)
				End Try
			End If
			Return defaultValue
		End Function

		Protected Overrides Function CustomizePartMetadataBeforeConfigSave(part As Part, core As IRealTimeDataCore) As Part
			Dim clonepart As DataEditPart = part.Clone(Of DataEditPart)()
			clonepart.HasChanges = part.HasChanges

			Dim configToSave As New DataEditConfigurations()

			' The clone keeps only the keys changed since the last save, so values this instance
			' never touched are not written back over the stored ones.
			For Each config As DataEditConfiguration In clonepart.Configuration
				If Not _changedConfigProperties.Contains(config.Key) Then Continue For
				configToSave.Add(config)
			Next
			clonepart.Configuration = configToSave


			'Neue DataEditConfiguration muss zuerst gespeichert, dann aus DB gelesen, und an Metadata angehängt werden, BEVOR das ganze geklonte DataEditPart gespeichert wird.
			'Sonst kann sonst Überschrieben werden.
			If Not clonepart.HasChanges AndAlso configToSave.Count > 0 Then
				core.SaveDataEditConfigurations(configToSave, GetSpecificAppContext)
				_changedConfigProperties.Clear()
			End If

			Return MyBase.CustomizePartMetadataBeforeConfigSave(clonepart, core)
		End Function


		Public Overrides Sub PartConfigurationSaved(part As Part)
			_changedConfigProperties.Clear()
			MyBase.PartConfigurationSaved(part)
		End Sub

		''' <summary>
		''' Keys changed since the last configuration save.
		''' </summary>
		Private ReadOnly _changedConfigProperties As New List(Of String)

		''' <summary>
		''' Serializes the creation of the view task continuations (CreateViewAwaitTaskAsync).
		''' </summary>
		Private ReadOnly TaskObject As New Object

		''' <summary>
		''' The application context of the part as it stood when the rendering had finished.
		''' </summary>
		Private AppInfoTask As Task(Of ApplicationContext)

		Private Function GetAppInfoTask() As Task(Of ApplicationContext)
			Return Task.FromResult(GetSpecificAppContext())
		End Function

		''' <summary>
		''' Loads the rows of the data references of the dialog into the cache (PreloadDataReferenceCache),
		''' so a selection list opened for the first time does not load them again.
		''' </summary>
		Private Function PostInitializeAfterRenderingFinishedAsync() As Task
			Return Task.Run(Sub() PreloadDataReferenceCache(CancellationToken.None))
		End Function

		''' <summary>
		''' Runs the function on the UI thread once the rendering has finished (after the Render priority)
		''' and completes with the task it returns.
		''' </summary>
		Private Function ExecuteAfterRenderingFinishedAsync(func As Func(Of Task)) As Task
			Return Dispatcher.InvokeAsync(func, DispatcherPriority.Loaded).Task.Unwrap()
		End Function

		''' <summary>
		''' Runs the actions that take the place of the dialog (closing or deleting at once).
		''' </summary>
		Private Function InitializeViewAsyncReady(actions As WaitingTaskCollection) As Task
			Return actions.ExecuteAsync(CancellationToken.None)
		End Function

		''' <summary>
		''' Shows the loaded record (Data) in the view created meanwhile.
		''' </summary>
		Private Async Function InitializeViewAsyncReady(precreateResult As PrecreatePartViewResult) As Task
			Dim view = Await precreateResult.View
			SetViewModelProperties(view.ViewModel, CType(Data, DataActionResult(Of DataContainer)))
		End Function

		''' <summary>
		''' The actions that close an empty dialog at once instead of showing it: a part that only
		''' edits existing data opened for a new record. Nothing when the dialog is to be shown.
		''' </summary>
		Private Function CloseDialogTaskEmptyOpenTransactionAsync() As WaitingTaskCollection
			If Not IsEmptyOpen() Then Return Nothing
			Return New WaitingTaskCollection From {Function(ct As CancellationToken)
														  CloseDialog()
														  Return Task.FromResult(True)
													  End Function}
		End Function

		''' <summary>
		''' The actions that delete the record at once instead of showing the dialog, when the part was
		''' opened with the action Delete: the load runs it on the data service; its failure is shown,
		''' then the dialog closes. Nothing for any other opening.
		''' </summary>
		Private Function DeleteDialogAwaitLoadDataAsync(loadDataAwaitable As Task(Of WorkerOut), cancellationToken As CancellationToken) As WaitingTaskCollection
			Dim action = If(Parameters IsNot Nothing, Parameters.TryGetItem("Action"), Nothing)
			If action Is Nothing OrElse action.Value <> MetadataConstants.DataServiceDelete Then Return Nothing
			Return New WaitingTaskCollection From {Async Function(ct As CancellationToken)
														  Dim loaded = Await loadDataAwaitable
														  Dim result = TryCast(loaded.Data, DataActionResult(Of DataContainer))
														  If result IsNot Nothing AndAlso Not result.Success AndAlso result.Messages IsNot Nothing Then
															  ErrorMessage(Host, String.Join(Environment.NewLine, result.Messages.Select(Function(m) m.Message)))
														  End If
														  CloseDialog()
													  End Function}
		End Function

		''' <summary>
		''' Closes the dialog once its view model is initialized when the load found no record for a
		''' part that only edits existing data (it fell back to a new record). The failure of the
		''' load, if any, is returned; the part shows it.
		''' </summary>
		Private Function CloseDialogEmptyOpenTransactionAfterInitializeViewModel(loadData As WorkerOut) As Exception
			If loadData Is Nothing OrElse loadData.Error IsNot Nothing OrElse loadData.CancelWorker Then Return If(loadData Is Nothing, Nothing, loadData.Error)
			If IsEmptyOpen() Then Dispatcher.BeginInvoke(New Action(AddressOf CloseDialog))
			Return Nothing
		End Function

		''' <summary>
		''' A part that only edits existing data has nothing to show for a new record.
		''' </summary>
		Private Function IsEmptyOpen() As Boolean
			Return MyMetadata IsNot Nothing AndAlso MyMetadata.EditOnlyExistingData AndAlso State = View.DialogState.Create
		End Function

		''' <summary>
		''' Runs the custom action first, then waits until the controls of the view model's fields have
		''' finished their initialization.
		''' </summary>
		Private Async Function PostinitializeViewModelAfterInitializedAsync(viewModel As View.DataEditPartViewModel, customActionBeforeAwaitPostInitializingTasks As Func(Of Task)) As Task
			If customActionBeforeAwaitPostInitializingTasks IsNot Nothing Then
				Await customActionBeforeAwaitPostInitializingTasks()
			End If
			If viewModel IsNot Nothing Then
				Await viewModel.FinishControlInitsAsync()
			End If
		End Function

		''' <summary>
		''' Clears the entries of the parked dialog, so they are not shown when it is opened again.
		''' </summary>
		Private Function PostCreateCleanUp(cancellationToken As CancellationToken) As Task
			Return _view.ViewModel.ResetDataAsync(cancellationToken)
		End Function

		Private Class PrecreatePartViewResult
			Public View As Task(Of DataEditPartView)
			Public ViewModel As DataEditPartViewModel

		End Class

	End Class


End Namespace
