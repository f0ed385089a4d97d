' Sets up the process-wide plumbing for hosting WPF part controls and holds helpers that the part
' code shares. A shared constructor hooks assembly resolution and unhandled-exception logging and
' registers a custom DevExpress theme. InitializeWpfApplicationObj creates an Application object
' on demand. Other helpers copy panel layout into a PartLayout, build key-field lists and
' drilldown keys, and open message boxes. StartPreLoadUiResources publishes a shared task,
' prepares many UI types ahead of use, then runs a hidden window on its own STA thread.
' WaitForPreLoadUiResourcesTaskFinished lets callers await that task.
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Windows
Imports System.Windows.Interop
Imports System.Windows.Media

Imports DevExpress.Xpf.Core

Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.[Shared].ControlCenter.Controller.[Shared]
Imports Renlarex.[Shared].ControlCenter.Controller.[Shared].Controls
Imports Renlarex.[Shared].ControlCenter.Controller.[Shared].LightBox
Imports Renlarex.[Shared].RealTimeData.Common

Public NotInheritable Class PartHelperPublic

	''' <summary>kalibriert den Just-In-Time Compiler indem nach Abschließen des loadings ein aufgeblasenes Fenster aufgerufen wird</summary>
	Private Shared _preloadUiResourcesTask As Task = Nothing
	Private Shared ReadOnly _preloadUiResourcesLock As New Object
	''' <summary>
	''' Custom theme registered with DevExpress in the shared constructor;
	''' CurrentDomain_AssemblyResolve uses its AssemblyName to find the theme assembly file.
	''' </summary>
	Private Shared _theme As DevExpress.Xpf.Core.Theme
	Private Const UsePreloadWindow As Boolean = False 'Flackern in Bestandsliste, so setting waitcursor

	Private Sub New()
	End Sub

	''' <summary>
	''' Runs once per AppDomain, before the first use of any shared member, so each handler is
	''' attached only once.
	''' </summary>
	Shared Sub New()
		AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf CurrentDomain_AssemblyResolve
		AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf CurrentDomain_UnhandledException
		If _theme Is Nothing Then
			' The theme must be registered before any control asks for it by name; its assembly is
			' loaded lazily through CurrentDomain_AssemblyResolve.
			_theme = New DevExpress.Xpf.Core.Theme("SageOLDefault", "DevExpress.Xpf.Themes.SageOLDefault.v16.2", "Standard Themes", Nothing, Nothing)
			_theme.AssemblyName = "DevExpress.Xpf.Themes.SageOLDefault.v16.2"
			DevExpress.Xpf.Core.Theme.RegisterTheme(_theme)
		End If
	End Sub

	''' <summary>
	''' Empty on purpose: calling it makes the runtime run the shared constructor first. The
	''' attributes keep the JIT from inlining or optimizing the empty call away.
	''' </summary>
	<MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
	Public Shared Sub Init()
	End Sub

	''' <summary>
	''' Creates a WPF Application only when the AppDomain has none yet. OnExplicitShutdown keeps it
	''' alive after its last window closes.
	''' </summary>
	Public Shared Sub InitializeWpfApplicationObj()
		Init()
		Dim app As System.Windows.Application = System.Windows.Application.Current
		If app Is Nothing Then
			'Startet Dispatcher
			app = New System.Windows.Application With {.ShutdownMode = ShutdownMode.OnExplicitShutdown}

			' The exception handlers are attached only on the path that created the Application,
			' so a host that already owns one keeps its own handling.
			AddHandler app.DispatcherUnhandledException, AddressOf Dispatcher_UnhandledException
			AddHandler System.Windows.Forms.Application.ThreadException, AddressOf WinFormsApplication_UnhandledException
		End If
	End Sub

	Private Shared Function CurrentDomain_AssemblyResolve(sender As Object, args As ResolveEventArgs) As System.Reflection.Assembly
		Dim domain = DirectCast(sender, AppDomain)
		' An already loaded assembly with exactly the requested full name wins, so the same
		' assembly is not loaded twice.
		For Each Assembly As System.Reflection.Assembly In domain.GetAssemblies()
			If Assembly.FullName = args.Name Then
				Return Assembly
			End If
		Next
		' Contains is only a coarse filter. The next test accepts the bare name or the name
		' followed by a comma, as in "name, Version=...". A longer assembly name that just starts
		' with the theme name is therefore rejected.
		If _theme IsNot Nothing AndAlso args.Name.Contains(_theme.AssemblyName) Then
			'<themename>, Version=x.x.x.x,...
			If String.Equals(args.Name, _theme.AssemblyName, StringComparison.OrdinalIgnoreCase) _
			OrElse args.Name.StartsWith(_theme.AssemblyName & ",", StringComparison.OrdinalIgnoreCase) Then
				Dim executingAssembly = System.Reflection.Assembly.GetExecutingAssembly
				If executingAssembly IsNot Nothing Then
					' The theme DLL is expected next to this assembly's own file; if it is not
					' there, the request falls through.
					Dim themeAssemblyPath As String = Path.Combine(Path.GetDirectoryName(executingAssembly.Location), _theme.AssemblyName & ".dll")
					If System.IO.File.Exists(themeAssemblyPath) Then
						Return System.Reflection.Assembly.LoadFile(themeAssemblyPath)
					End If
				End If
			End If
		End If

		' Returning Nothing lets the runtime report the load failure as usual.
		Return Nothing
	End Function

	Private Shared Sub CurrentDomain_UnhandledException(sender As Object, e As UnhandledExceptionEventArgs)
		If e Is Nothing Then
			Return
		End If
		' ExceptionObject need not be an Exception; TryCast then logs Nothing. This handler only
		' logs and cannot stop the process from terminating.
		TraceLog.Logger.LogCritical("AppDomainUnhandledException (IsTerminating: {0}){1}{2}",
			e.IsTerminating, Environment.NewLine, TryCast(e.ExceptionObject, Exception))
	End Sub

	Private Shared Sub Dispatcher_UnhandledException(sender As Object, e As System.Windows.Threading.DispatcherUnhandledExceptionEventArgs)
		If e Is Nothing Then
			Return
		End If
		' Thread description has the form "id - name(apartment)". For example, unnamed thread 7 on
		' STA gives "7(STA)", and "<unknown>" is used when no dispatcher thread is available.
		Dim threadInfo As String = "<unknown>"
		If e.Dispatcher IsNot Nothing Then
			Dim dispatcherThread = e.Dispatcher.Thread
			If dispatcherThread IsNot Nothing Then
				threadInfo = dispatcherThread.ManagedThreadId.ToString()
				If Not String.IsNullOrEmpty(dispatcherThread.Name) Then
					threadInfo = threadInfo & " - " & dispatcherThread.Name
				End If
				threadInfo = threadInfo & "(" & dispatcherThread.GetApartmentState().ToString() & ")"
			End If
		End If
		TraceLog.Logger.LogError("DispatcherUnhandledException (Thread: {0}){1}{2}", threadInfo, Environment.NewLine, e.Exception)
		' Marking it handled keeps the dispatcher loop running instead of letting the exception
		' tear down the UI thread.
		e.Handled = True
	End Sub

	Private Shared Sub WinFormsApplication_UnhandledException(sender As Object, e As System.Threading.ThreadExceptionEventArgs)
		If e Is Nothing Then
			Return
		End If
		Dim threadInfo As String = "<unknown>"
		' Uses the thread that raises the event, since the event arguments carry no thread; the
		' exception is only logged.
		Dim currentThread = Thread.CurrentThread
		If currentThread IsNot Nothing Then
			threadInfo = currentThread.ManagedThreadId.ToString()
			If Not String.IsNullOrEmpty(currentThread.Name) Then
				threadInfo = threadInfo & " - " & currentThread.Name
			End If
			threadInfo = threadInfo & "(" & currentThread.GetApartmentState().ToString() & ")"
		End If
		TraceLog.Logger.LogError("WinFormsAppUnhandledException (Thread: {0}){1}{2}", threadInfo, Environment.NewLine, e.Exception)
	End Sub

	''' <summary>
	''' Copies a panel's page, row, column, size and state into the layout. It returns True if at
	''' least one value changed, so callers can tell whether the layout needs saving.
	''' </summary>
	Public Shared Function PanelLayoutToPart(panel As Renlarex.[Shared].Wpf.DragDock.DragDockPanel, row As Integer, column As Integer, layout As PartLayout) As Boolean
		' VB copies a property passed ByRef into a temporary and writes it back after the call, so
		' ChangePropertyValue can update layout properties directly.
		Dim changed As Boolean = ChangePropertyValue(Of Integer)(layout.PageIndex, panel.Page)
		If ChangePropertyValue(Of Integer)(layout.RowIndex, row) Then
			changed = True
		End If
		If ChangePropertyValue(Of Integer)(layout.ColumnIndex, column) Then
			changed = True
		End If

		'Zahlenwerte runden, um floating-point-Fehler bei Konvertierungen zu verhindern! Erst ab VS 2010 kann wieder mit dec. gerechnet werden für verlässliche Nachkommastellen ...
		layout.Width = Mathematic.Round(layout.Width, 2)
		layout.Height = Mathematic.Round(layout.Height, 2)
		layout.RestoreHeight = Mathematic.Round(layout.RestoreHeight, 2)
		' Both sides are rounded the same way before comparing, so a difference only past the
		' second decimal does not count as a change.
		Dim layoutWidth As Double = Mathematic.Round(panel.LayoutWidth, 2)
		Dim layoutHeight As Double = Mathematic.Round(panel.LayoutHeight, 2)
		Dim restoreHeight As Double = Mathematic.Round(panel.HeightToRestoreFromMinimizedState, 2)
		If ChangePropertyValue(Of Double)(layout.Width, layoutWidth) Then
			changed = True
		End If
		If ChangePropertyValue(Of Double)(layout.Height, layoutHeight) Then
			changed = True
		End If
		If ChangePropertyValue(Of Double)(layout.RestoreHeight, restoreHeight) Then
			changed = True
		End If

		' The panel flags are reduced to one WindowState first; minimized wins over maximized.
		Dim state As Renlarex.[Shared].RealTimeData.Common.Enumerations.WindowState = PanelStateToWindowState(panel)
		If ChangePropertyValue(Of Renlarex.[Shared].RealTimeData.Common.Enumerations.WindowState)(layout.State, state) Then
			changed = True
		End If
		Return changed
	End Function

	''' <summary>
	''' Returns True and overwrites oldValue only when the values differ by Equals. If either side
	''' is Nothing it returns False and leaves oldValue alone; that can only happen for reference
	''' types.
	''' </summary>
	Private Shared Function ChangePropertyValue(Of T)(ByRef oldValue As T, newValue As T) As Boolean
		'If changed then modify the given object (oldValue) and return true. Otherwise return false.
		If oldValue Is Nothing OrElse newValue Is Nothing Then
			Return False
		End If
		Dim result As Boolean = False
		If Not oldValue.Equals(newValue) Then
			oldValue = newValue
			result = True
		End If
		Return result
	End Function

	''' <summary>
	''' Minimized is checked first, so a panel flagged both minimized and maximized is reported as
	''' Minimized; with neither flag it is Normal.
	''' </summary>
	Public Shared Function PanelStateToWindowState(panel As Renlarex.[Shared].Wpf.DragDock.DragDockPanel) As Renlarex.[Shared].RealTimeData.Common.Enumerations.WindowState
		Dim state As Renlarex.[Shared].RealTimeData.Common.Enumerations.WindowState = Renlarex.[Shared].RealTimeData.Common.Enumerations.WindowState.Normal
		If panel.IsMinimized Then
			state = Renlarex.[Shared].RealTimeData.Common.Enumerations.WindowState.Minimized
		ElseIf panel.IsMaximized Then
			state = Renlarex.[Shared].RealTimeData.Common.Enumerations.WindowState.Maximized
		End If
		Return state
	End Function

	''' <summary>
	''' Slot numbers are 1-based, 1 to 3; any other index, including 0, gives an empty string rather
	''' than an error.
	''' </summary>
	Public Shared Function GetPrimaryKeyFieldName(metadata As DataPart, index As Integer) As String
		If index < 1 Or index > 3 Then
			Return String.Empty
		End If
		Select Case index
			Case 1 : Return metadata.PrimaryKeyField1
			Case 2 : Return metadata.PrimaryKeyField2
			Case 3 : Return metadata.PrimaryKeyField3
		End Select

		Return String.Empty
	End Function

	''' <summary>
	''' Always returns three entries, empty ones included, so list position i-1 stays matched to key
	''' slot i.
	''' </summary>
	Public Shared Function GetKeyFields(metadata As DataPart) As List(Of String)
		Dim fieldNames As New List(Of String)
		For i As Integer = 1 To 3
			fieldNames.Add(GetPrimaryKeyFieldName(metadata, i))
		Next
		Return fieldNames
	End Function

	''' <summary>
	''' Skips slots without a key name and packs the remaining ones from position 0. Each value is
	''' taken from fieldValues at the slot number i and typed as Text.
	''' </summary>
	Public Shared Function GetKeyFieldValues(metadata As DataPart, fieldValues As String()) As KeyFieldValues
		Dim keyFieldValues As KeyFieldValues = New KeyFieldValues()
		Dim counter As Integer
		Dim keyName As String = ""
		For i As Integer = 1 To 3
			keyName = GetPrimaryKeyFieldName(metadata, i)
			If Not String.IsNullOrEmpty(keyName) Then
				keyFieldValues(counter) = New KeyFieldValue(Renlarex.[Shared].RealTimeData.Common.Enumerations.DataTypeExtended.Text, fieldValues(i))
				counter += 1
			End If
		Next
		Return keyFieldValues
	End Function

	''' <summary>
	''' Only the model's first two key fields are read. Field1 must have a name, otherwise an error
	''' is logged; Field2 is optional and may be Nothing.
	''' </summary>
	Friend Shared Function GetKeyFieldValues(dataFields As DialogDataFields, model As DataClassViewModel) As KeyFieldValues
		Dim counter As Integer
		Dim keyFieldValues As KeyFieldValues = New KeyFieldValues()
		Dim keyName As String
		For i As Integer = 1 To 2
			keyName = String.Empty
			Select Case i
				Case 1
					If String.IsNullOrEmpty(model.Field1.Name) Then
						TraceLog.Logger.LogError("In der Datenklasse '{0}' ist kein Schlüssel hinterlegt. Der Wert des Schlüssels kann nicht ausgewertet werden.", model.DataClass.Name)
					Else
						keyName = model.Field1.Name
					End If
				Case 2
					If model.Field2 IsNot Nothing AndAlso Not String.IsNullOrEmpty(model.Field2.Name) Then
						keyName = model.Field2.Name
					End If
			End Select
			' A key that is missing from dataFields is logged and skipped. The next key then takes
			' the free position: if only Field2 resolves, it ends up at position 0.
			If Not String.IsNullOrEmpty(keyName) Then
				If Not dataFields.ContainsKey(keyName) Then
					TraceLog.Logger.LogError("Der Primärschlüsselname '{0}' existiert nicht im Datensatz '{1}'", keyName, model.DataClass.Name)
				Else
					Dim field As DataFieldViewModel = dataFields(keyName)
					' The field's record data type is mapped to the simple type and then to the
					' extended type; the value is stored in its culture-invariant form.
					keyFieldValues(counter) = New KeyFieldValue(Renlarex.[Shared].RealTimeData.Common.Utilities.Conversion.DataTypeSimpleToExtended(Renlarex.[Shared].RealTimeData.Common.Utilities.Conversion.DataTypeDataRecordToSimple(field.DataType)), field.ValueInvariant)
					counter += 1
				End If
			End If
		Next
		Return keyFieldValues
	End Function

	''' <summary>Sets the drilldown keys so that the target part knows who triggered it</summary>
	Public Shared Sub SetDrilldownKeys(keys As List(Of KeyFieldValues), dataEditMeta As DataEditPart)
		' Only the first entry of the list is used; an empty list throws from the indexer.
		SetDrilldownKeys(keys(0), dataEditMeta)
	End Sub

	''' <summary>
	''' PrimaryKey1..3 are 1-based positions into keyFieldValues, and zero or less means unused. For
	''' example, PrimaryKey2 = 1 copies keyFieldValues(0).Value into ParentKey2.
	''' </summary>
	Public Shared Sub SetDrilldownKeys(keyFieldValues As KeyFieldValues, dataEditMeta As DataEditPart)
		Dim dd As New DrilldownKeys
		If dataEditMeta.PrimaryKey1 > 0 Then
			dd.ParentKey1 = New KeyFieldValue
			dd.ParentKey1.Value = keyFieldValues(dataEditMeta.PrimaryKey1 - 1).Value
		End If
		If dataEditMeta.PrimaryKey2 > 0 Then
			dd.ParentKey2 = New KeyFieldValue
			dd.ParentKey2.Value = keyFieldValues(dataEditMeta.PrimaryKey2 - 1).Value
		End If
		If dataEditMeta.PrimaryKey3 > 0 Then
			dd.ParentKey3 = New KeyFieldValue
			dd.ParentKey3.Value = keyFieldValues(dataEditMeta.PrimaryKey3 - 1).Value
		End If
		' Replaces any earlier drilldown parameter on the part with a new one that holds only
		' these keys.
		dataEditMeta.Drilldown = New DrilldownParameter
		dataEditMeta.Drilldown.Keys = dd
	End Sub

	''' <summary>
	''' Walks up the visual tree and returns the nearest ancestor of type T; the child itself is
	''' never tested. It returns Nothing once the root is passed.
	''' </summary>
	Public Shared Function FindParent(Of T As DependencyObject)(child As DependencyObject) As T
		' oben nachschlagen bis root
		Dim parentObject As DependencyObject = VisualTreeHelper.GetParent(child)
		If parentObject Is Nothing Then Return Nothing
		Dim parent As T = TryCast(parentObject, T)
		If parent IsNot Nothing Then Return parent
		'rekursiv aufrufen
		Return FindParent(Of T)(parentObject)
	End Function

	''' <summary>Waits for the preload WPF resources task.</summary>
	Public Shared Async Function WaitForPreLoadUiResourcesTaskFinished(Optional beginWait As Action = Nothing, Optional endWait As Action = Nothing) As Task
		If beginWait IsNot Nothing Then
			beginWait()
		End If
		Try
			' The field is read once into a local, so the await sees one consistent task. If no
			' preload has started, the method returns at once. A canceled or faulted preload task
			' rethrows on Await, but endWait still runs in the Finally.
			Dim preloadTask As Task = _preloadUiResourcesTask
			If preloadTask IsNot Nothing Then
				Await preloadTask
			End If
		Finally
			If endWait IsNot Nothing Then
				endWait()
			End If
		End Try
	End Function

	''' <summary>
	''' Async Sub, so callers cannot await it; progress is observed only through
	''' _preloadUiResourcesTask.
	''' </summary>
	Public Shared Async Sub StartPreLoadUiResources(cancellationToken As CancellationToken)
		'SagOd-105824: auf UI-Thread vom Threadpool warten damit es bei diesem Task zu keinen Deadlock kommen kann
		Await Task.Delay(0) 'wartezeit immer 0!
		Await PreloadUiResourcesAsync(cancellationToken)
	End Sub

	''' <summary>
	''' Completes as soon as the preload thread is started. The window's lifetime is reported
	''' through loadTask, not through this method's task.
	''' </summary>
	Private Shared Async Function PreloadUiResourcesAsync(cancellationToken As CancellationToken) As Task
		Dim loadTask As New TaskCompletionSource(Of Boolean)
		' On early cancellation the shared task is not replaced, so waiters see the earlier task
		' or none.
		If cancellationToken.IsCancellationRequested Then
			Return
		End If

		' Published before any work starts, so WaitForPreLoadUiResourcesTaskFinished waits for the
		' whole preload, window included.
		_preloadUiResourcesTask = loadTask.Task
		' Task.CurrentId has a value only when this code runs inside a task; then the type
		' preparation is moved to a thread-pool task, otherwise it runs inline.
		Dim threadMove As Boolean = Task.CurrentId.HasValue 'use threadpool task to cancel properly

		If threadMove Then
			Await Task.Run(Sub() DoManualJit(cancellationToken))
		Else
			DoManualJit(cancellationToken)
		End If

		'kalibriert den Just-In-Time Compiler indem nach Abschließen des loadings ein 
		'aufgeblasenes Fenster aufgerufen wird
		Dim preloadThread As New Thread(
			Sub()
				' The window is created on this new thread, so its dispatcher belongs to the
				' thread and Dispatcher.Run below pumps its messages.
				Try
					Dim window As New PreloadResourcesWindow
					' Closing the window shuts down the dispatcher, which makes Dispatcher.Run
					' return and lets the thread finish.
					AddHandler window.Closed, Sub(sender, e) window.Dispatcher.BeginInvokeShutdown(System.Windows.Threading.DispatcherPriority.Background)
					If cancellationToken.IsCancellationRequested Then
						Return
					End If
					' Cancellation also shuts down the dispatcher, at Send priority so it goes
					' ahead of queued work; disposing the registration detaches it once the loop
					' has ended.
					Using cancellationToken.Register(Sub() window.Dispatcher.BeginInvokeShutdown(System.Windows.Threading.DispatcherPriority.Send))
						window.Show()
						If cancellationToken.IsCancellationRequested Then
							Return
						End If
						' Blocks until one of the two shutdown requests above is processed.
						System.Windows.Threading.Dispatcher.Run()
					End Using

					loadTask.TrySetResult(True)
				Catch ex As Exception
					If Not TypeOf ex Is OperationCanceledException Then
						TraceLog.Logger.LogWarning("WPF Resource PreloadThread failed: {0}", ex)
						If loadTask IsNot Nothing Then
							loadTask.TrySetResult(False)
						End If
					End If
				Finally
					' Any path that leaves the task incomplete marks it canceled here, so waiters
					' never hang. This covers the early returns on cancellation and an
					' OperationCanceledException.
					If loadTask IsNot Nothing AndAlso Not loadTask.Task.IsCompleted Then
						TraceLog.Logger.LogWarning("WPF Resource PreloadThread canceled.")
						loadTask.TrySetCanceled()
					End If
				End Try
			End Sub)
		preloadThread.Name = "PartHelperPublic.PreloadUiResourcesWindow"
		preloadThread.IsBackground = True
		' WPF windows need an STA thread. IsBackground keeps this thread from holding the process
		' open.
		preloadThread.SetApartmentState(ApartmentState.STA)
		preloadThread.Start()
	End Function

	''' <summary>
	''' Hands part, view and DevExpress types to the preparation helper ahead of first use.
	''' Cancellation is checked only between batches, so a cancel takes effect at the next
	''' checkpoint.
	''' </summary>
	Private Shared Sub DoManualJit(cancellationToken As CancellationToken)
		If cancellationToken.IsCancellationRequested Then Return
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of Renlarex.OfficeLine.[Shared].ParameterBag)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of Renlarex.MultiUser.OfficeLine.MultiUserContext)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of HostSettings)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of NamedParameter)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of NamedParameters)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of PartHelper)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of PartFactory)()

		JustInTimeCompilerOptimizationHelper.PrepareConstructors(Of PartControls.DataEdit.View.PageNameHelper)()

		JustInTimeCompilerOptimizationHelper.PrepareType(Of PartControls.PartControlBase)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of PartControls.List.View.ListPartView)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of PartControls.List.View.ListPartViewModel)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of PartControls.List.View.ListPartViewResources)()

		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of [Shared].Controls.FilterConfiguration.FilterConfigurationViewModel2)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of PartControls.Chart.View.ChartPartView)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of PartControls.Chart.View.ChartViewModel)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of PartControls.List.View.ListPartViewResources)()

		If cancellationToken.IsCancellationRequested Then Return
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Data.AsyncListDataControllerHelper)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Mvvm.DelegateCommand)()

		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Core.DXBorder)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Grid.GridControl)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Grid.GridColumn)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Grid.TableView)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Editors.CheckEdit)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Editors.ButtonEdit)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Editors.ButtonInfo)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Docking.DockLayoutManager)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Docking.LayoutGroup)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Docking.LayoutPanel)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.RichEdit.RichEditControl)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.XtraRichEdit.Internal.InnerRichEditControl)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.XtraRichEdit.Model.DocumentModel)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.XtraRichEdit.Model.DocumentCache)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.XtraRichEdit.Model.TableRowPropertiesOptionsCache)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.XtraRichEdit.Layout.Engine.DocumentFormattingController)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Utils.Themes.ThemeKeyExtensionInternalBase(Of Object))()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Utils.Themes.ThemeKeyExtensionGeneric)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Layout.Core.ScrollLayoutCalculator)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.Layout.Core.TabHeaderHelper)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Xpf.RichEdit.Views.XpfRichEditViewAdapter)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.XtraRichEdit.API.Layout.DocumentLayout)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.XtraRichEdit.API.Native.Implementation.NativeSubDocument)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.XtraRichEdit.Internal.XpfRichEditCommandFactoryService)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DevExpress.Mvvm.Native.MetadataHelper)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DependencyObject)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DependencyProperty)()
		If cancellationToken.IsCancellationRequested Then Return
		' Runs the static constructors of the editor, grid and rich-edit localizer types now
		' rather than on first use.
		System.Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(DevExpress.Xpf.Editors.EditorLocalizer).TypeHandle)
		System.Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(DevExpress.Xpf.Grid.GridControlLocalizer).TypeHandle)
		System.Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(DevExpress.XtraRichEdit.Localization.XtraRichEditLocalizer).TypeHandle)
		System.Runtime.CompilerServices.RuntimeHelpers.RunClassConstructor(GetType(DevExpress.Xpf.RichEdit.Localization.XpfRichEditLocalizer).TypeHandle)

		If cancellationToken.IsCancellationRequested Then Return
		JustInTimeCompilerOptimizationHelper.PrepareType(Of PartControls.Selection.View.MyDockLayoutManager)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of PartControls.DataEdit.View.MyDockLayoutManager)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of [Shared].Controls.DataFieldMultiEdit.DataFieldMultiEdit)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of [Shared].DataFieldViewModel)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of PartControls.DataEdit.View.DataEditPartViewModel)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of Renlarex.[Shared].RealTimeData.Common.Utilities.Conversion)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of DataFieldCheckBox)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of PartControls.DataEdit.View.DataEditPartView)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of DataFieldCheckBox)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of PartControls.PartControlBase)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of PartControls.DataEdit.View.DataEditField)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of [Shared].Controls.DataFieldRtfBoxViewModel)()
		JustInTimeCompilerOptimizationHelper.PrepareConstructors(Of PartControls.Selection.View.PageContentSelectorBehavior)()
		JustInTimeCompilerOptimizationHelper.PrepareConstructors(Of CustomHtmlToContentConverter)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of MyRichEditControl)()

		If cancellationToken.IsCancellationRequested Then Return
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of DataClassViewModel)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of PartControls.DataEdit.View.DataEditGroup)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of DataFieldRtfBox)()
		JustInTimeCompilerOptimizationHelper.PrepareType(Of DataPartPage)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of [Shared].Controls.DataFieldRtfBoxViewModel)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of [Shared].Controls.DataFieldMultiEdit.ColumnViewModel)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of [Shared].Controls.ButtonBar2.ButtonBar)()
		JustInTimeCompilerOptimizationHelper.PrepareMethods(Of DataEditPart)()
	End Sub

	''' <summary>
	''' Fills the busy-message resource format with the part's title.
	''' </summary>
	Public Shared Function GetMessageBusy(metadate As Part) As String
		Return My.Resources.BusyTryLaterFormat(metadate.Title)
	End Function

	''' <summary>
	''' With isNewDesign a modal ConfigurationLightBox2 is shown; otherwise ConfigurationLightBox is
	''' opened relative to parent. In both cases msgBox.LBClosed is attached to the window's close
	''' event.
	''' </summary>
	Public Shared Sub OpenMessagebox(appInfo As ApplicationContext, parent As UIElement, isNewDesign As Boolean, viewModel As CustomMessageBoxViewModel, Optional AccessFormHandle As Integer = 0, Optional configuration As Object = Nothing)
		If isNewDesign Then
			Dim msgBox As New CustomMessageBox2
			msgBox.ViewModel = viewModel
			Dim window As New ConfigurationLightBox2(appInfo, msgBox, viewModel.Title, configuration, viewModel.WithDarkening, viewModel.Type, True)
			AddHandler window.WindowClosed, AddressOf msgBox.LBClosed
			Dim helper As New WindowInteropHelper(window)
			' A nonzero native handle becomes the Win32 owner of the dialog; zero leaves it
			' without an owner.
			If AccessFormHandle <> 0 Then
				helper.Owner = New IntPtr(AccessFormHandle)
			End If
			window.ShowDialog()
		Else
			Dim msgBox As New CustomMessageBox
			msgBox.ViewModel = viewModel
			Dim window As New ConfigurationLightBox(appInfo, msgBox, viewModel.Title, configuration, viewModel.WithDarkening)
			AddHandler window.Closed, AddressOf msgBox.LBClosed
			' If the light box cannot be opened, a plain error MessageBox shows the view model's
			' footer text instead.
			If Not window.OpenEx(parent) Then
				System.Windows.MessageBox.Show(viewModel.MessageFooter, "Error", MessageBoxButton.OK, MessageBoxImage.Error)
			End If
		End If
	End Sub

	Public Shared Property LastTaskPaneItemClickTime As Long

	''' <summary>
	''' Read from the registry once, on first access. A missing key gives False, and so does any
	''' exception, which is also logged; a nonzero value gives True.
	''' </summary>
	Private Shared ReadOnly _logTimeLastTaskPaneItemClickToLoadPart As New Lazy(Of Boolean)(
		Function()
			Try
				Using accessOptions = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(String.Format("Software\\Sage\\Office Line\\{0}\\Options", "8.0"))
					If accessOptions IsNot Nothing Then
						Return CInt(accessOptions.GetValue("LogTimeLastTaskPaneItemToLoadPart", 0)) <> 0
					End If
				End Using
			Catch ex As Exception
				TraceLog.Logger.LogError(ex)
			End Try
			Return False
		End Function)

	Friend Shared ReadOnly Property LogTimeLastTaskPaneItemClickToLoadPart As Boolean
		Get
			Return _logTimeLastTaskPaneItemClickToLoadPart.Value
		End Get
	End Property
End Class
