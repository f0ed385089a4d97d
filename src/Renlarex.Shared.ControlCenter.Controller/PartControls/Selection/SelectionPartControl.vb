' Hosts a selection part: a form of input fields whose accepted values go back to whatever opened
' it. A caller registers a BasePartService under a GUID, with a SelectionDialogModalParameters
' entry keyed by the part's key. Initialize finds both through the CallerGuid parameter, and
' PrepareStandalone creates them when there is no caller. InitializeView builds the view model and
' view, and shows the view only if the OnCurrent macro allows it. Accept, print, preview and abort
' all end in RaiseSelectionPartClosed, which writes the outcome into the caller's parameters and
' raises ClosePartProgrammatically; Release unregisters everything and reports an abort if the
' caller has not yet been told.
Option Explicit On
Option Strict On
Imports System.Windows
Imports System.Windows.Input
Imports Renlarex.Core.SystemUtilities

Imports Renlarex.OfficeLine.Shared
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.Dialog
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Selection.View
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.LightBox
Imports Renlarex.Shared.Core
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.RealTimeData.Common

Namespace PartControls.Selection

    Public Class SelectionPartControl
        Inherits PartControlBase

#Region " Declarations "

        ''' <summary>
        ''' Both are created anew on each InitializeView and set to Nothing in Release, so command
        ''' handlers check them for Nothing.
        ''' </summary>
        Private _view As SelectionPartView
        Private _viewModel As SelectionPartViewModel


        ''' <summary>
        ''' The master/detail parameters passed to the constructor. They are the input values for
        ''' the first view unless the caller has stored InParams of its own.
        ''' </summary>
        Private ReadOnly _previousSelectedParameters As NamedParameters

        ''' <summary>
        ''' Set by the preview and accept commands just before closing. GetMasterDetailParameters
        ''' reads it to write "$Preview" as "-1".
        ''' </summary>
        Private _isReportPreview As Boolean

        ''' <summary>
        ''' Set by the print command. It makes GetMasterDetailParameters write "$Preview" as "0".
        ''' </summary>
        Private _isReportPrintOut As Boolean

        ''' <summary>
        ''' Guid.Empty (which is what New Guid() gives) means there is no standalone registration to
        ''' remove; PrepareStandalone replaces it with a real GUID.
        ''' </summary>
        Private _callerGuidStandalone As Guid = New Guid()

        ''' <summary>
        ''' Resolved in Initialize from the CallerGuid parameter; Nothing when the part has no
        ''' Parameters.
        ''' </summary>
        Dim _callerService As BasePartService = Nothing
        ''' <summary>
        ''' The caller's entry for this part. RaiseSelectionPartClosed writes the outcome into it,
        ''' and GetSpecificAppContext reads ContainerPartKey from it.
        ''' </summary>
        Private _callerParameters As SelectionDialogModalParameters = Nothing

        ''' <summary>
        ''' Receives the caller's parameter entry, which may be Nothing when the part was opened
        ''' without a caller.
        ''' </summary>
        Public Delegate Sub ClosePartProgrammaticallyHandler(sender As Object, e As SelectionDialogModalParameters)
        Public Delegate Sub ResizeHostWindowHandler(sender As Object, e As EventArgs)

        ''' <summary>
        ''' Raised at the end of every RaiseSelectionPartClosed, whether it succeeded or not.
        ''' </summary>
        Public Event ClosePartProgrammatically As ClosePartProgrammaticallyHandler
        Public Event ResizeHostWindow As ResizeHostWindowHandler

        ''' <summary>
        ''' When True, ShowDialog resets all inputs before the dialog opens, so values from an
        ''' earlier run are not shown.
        ''' </summary>
        Private _doNotSaveInputValues As Boolean

#End Region

#Region " Constructor "

        ''' <summary>
        ''' Created once per control from the host and exposed through AppFunctionManager.
        ''' </summary>
        Private ReadOnly _applicationFunctionManager As ApplicationFunctionManager

        ''' <summary>
        ''' masterdetailparams becomes the fallback input set for InitializeView.
        ''' </summary>
        Public Sub New(host As IHost, metadata As SelectionPart, masterdetailparams As NamedParameters, isPreview As Boolean)
            MyBase.New(host, metadata, isPreview)
            _previousSelectedParameters = masterdetailparams
            _applicationFunctionManager = New ApplicationFunctionManager(host)

            ' Undo use Default save value to avoid wrong save session config
            Me.ShouldSaveRecentLists = True

            ' Handle keyboard event
            AddHandler Me.KeyDown, AddressOf OnKeyboardKeyDown
            ' The KeyDown handler and this handler are both detached again in Release.
            AddHandlerAsyncLoadCompleted()
        End Sub

        Friend ReadOnly Property IsLoading As Boolean
            Get
                ' True until both the view and its view model exist and the view model has
                ' finished loading.
                Return _view Is Nothing OrElse _view.ViewModel Is Nothing OrElse _view.ViewModel.IsLoading
            End Get
        End Property

        Friend Property DoNotSaveInputValues As Boolean

            Get
                Return _doNotSaveInputValues
            End Get
            Set
                _doNotSaveInputValues = Value
            End Set

        End Property


        ''' <summary>
        ''' "App üüü App" Funktion Manager
        ''' </summary>
        Friend ReadOnly Property AppFunctionManager() As ApplicationFunctionManager
            Get
                Return _applicationFunctionManager
            End Get

        End Property


#End Region


#Region " Preparations "

        ''' <summary>
        ''' Lets the part run without an opening part by building the same registration a caller
        ''' would make. It must run before Initialize, which looks that registration up.
        ''' </summary>
        Public Sub PrepareStandalone()
            ' The dummy caller's name serves both as the service's FullName and as the container
            ' key that GetSpecificAppContext later reports.
            Dim standaloneCallerFullname As String = "DummyStandaloneCaller_" & Metadata.KeyValue
            ' Parameterset anlegen
            If Parameters Is Nothing Then
                Parameters = New NamedParameters()
            End If
            ' CallerGuid generieren
            _callerGuidStandalone = Guid.NewGuid()
            ' Initialize parses this string back into a GUID to find the service added below.
            Parameters.Add(New NamedParameter() With {.Name = "CallerGuid", .SystemType = GetType(String), .Value = _callerGuidStandalone.ToString})
            ' BasepartServicec kreieren und als StandaloneCaller eintragen.
            ServiceManager.Current.Add(_callerGuidStandalone, New BasePartService)
            ' The service is fetched back from the ServiceManager so that it is configured as the
            ' registered instance.
            Dim callerService As BasePartService = ServiceManager.Current.GetService(Of BasePartService)(_callerGuidStandalone)
            callerService.FullName = standaloneCallerFullname
            callerService.SpecificAppContext = Host.AppInfo
            ' SelectParameter erzeugen und dem Callerservice mittteilen
            Dim _callerParameters As New SelectionDialogModalParameters
            ' The entry is keyed by the part's KeyValue, which is the same key Initialize and
            ' InitializeView use to look it up.
            _callerParameters.PartFullname = Metadata.KeyValue
            _callerParameters.ContainerPartKey = standaloneCallerFullname
            callerService.SelPartParameters.Add(_callerParameters.PartFullname, _callerParameters)
        End Sub

#End Region


#Region "PartControlBase Overrides"
        ''' <summary>
        ''' Wird aufgerufen, unmittelbar bevor das Part mit der Anwendung verbunden wird.
        ''' </summary>
        Public Overrides Sub Initialize()
            ' Without Parameters no caller is resolved, and the part runs with _callerService and
            ' _callerParameters left as Nothing.
            If Parameters IsNot Nothing Then
                Dim callerGuid As NamedParameter = Parameters.GetItemEx("CallerGuid")
                _callerService = ServiceManager.Current.GetService(Of BasePartService)(Guid.Parse(callerGuid.Value))
                ' The caller fields are filled in before the base initialization runs.
                _callerParameters = _callerService.SelPartParameters(Metadata.KeyValue)
            End If
            MyBase.Initialize()
        End Sub

        Protected Overrides Sub InitializeView(model As Object)

            ' Clearing the content first means that a repeated call does not keep showing the
            ' previous view while the new one is built.
            If MyBase.Content IsNot Nothing Then
                MyBase.Content = Nothing
            End If

            ' Die eigentliche Erstellung übernimmt das ViewModel.
            ' Es bekommt dafür eine Referenz auf die Metadaten übergeben.

            Dim rpMetadata = TryCast(_callerService?.Metadata, ReportPart)
            ' The caller's metadata is passed only when it is a ReportPart; otherwise the view
            ' model receives Nothing.
            _viewModel = New SelectionPartViewModel(Me, rpMetadata)
            _view = New SelectionPartView With {.DataContext = _viewModel}

            ' if exists, restore SelParameters from form for first execute
            Dim inParams = _previousSelectedParameters
            ' Inputs the caller stored for this part take precedence over the constructor's
            ' parameters. The caller entry also decides whether saving user settings is offered.
            If _callerService IsNot Nothing AndAlso _callerService.SelPartParameters IsNot Nothing Then
                Dim selPartParam As SelectionDialogModalParameters = Nothing
                _callerService.SelPartParameters.TryGetValue(Metadata.KeyValue, selPartParam)
                If selPartParam IsNot Nothing Then
                    inParams = selPartParam.InParams
                    _viewModel.IsUserSettingsSaveVisible = selPartParam.CanSaveUserSettings
                End If
            End If
            ' The inputs are applied before the OnCurrent macro runs below, so the macro sees the
            ' restored values.
            _viewModel.InitializePartView(inParams)

            ' Anzeige des Parts nur zulassen, wenn das Skript diese
            ' erlaubt. Das kann über das Makro OnCurrent des Parts
            ' gesteuert werden.
            If ExecuteMacroOnCurrent() Then
                MyBase.Content = _view
                InitializeCommandBindings()
            End If

        End Sub

        ''' <summary>
        ''' F1 opens help under a key built from the part's name, partner id and package id joined
        ''' with underscores.
        ''' </summary>
        Private Sub OnKeyboardKeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs)
            If e.Key = Input.Key.F1 Then
                Host.ShowHelp($"{Me.Metadata.Name}_{Me.Metadata.PartnerId}_{Me.Metadata.PackageId}")
            End If
        End Sub


        Private Sub AddHandlerAsyncLoadCompleted()
            AddHandler AsyncLoadCompleted, AddressOf OnAsyncLoadCompleted
        End Sub

        Private Sub RemoveHandlerAsyncLoadCompleted()
            RemoveHandler AsyncLoadCompleted, AddressOf OnAsyncLoadCompleted
        End Sub

        ''' <summary>
        ''' User settings are applied only after a load that was neither cancelled nor failed.
        ''' </summary>
        Private Sub OnAsyncLoadCompleted(sender As Object, e As AsyncLoadCompletedEventArgs)
            If Not e.IsCanceled AndAlso Not e.IsError Then
                ' Caller Parameter beachten
                _viewModel.InitUserSettings()
            End If
        End Sub

        ''' <summary>
        ''' Intentionally left empty, so a request to open properties has no effect for this part.
        ''' </summary>
        Public Overrides Sub OpenProperties()
            ' Open properties for SelectionPart is not implemented.
        End Sub


        ''' <summary>
        ''' Wird aufgerufen, wenn im Part eine Aktualisierung der View gebraucht wird. Das ist
        ''' z.B. dann der Fall, wenn die Metadaten sich geändert haben.
        ''' </summary>
        Protected Overrides Function UpdateViewAsync(withData As Boolean, cancellationToken As System.Threading.CancellationToken, Optional ignoreHighResourcesFlag As Boolean = False, Optional deleteFilters As Boolean = False) As System.Threading.Tasks.Task
            ' Ignores withData, the token and deleteFilters: it only calls Prepare and returns an
            ' already completed task.
            Prepare(ignoreHighResourcesFlag)

            Return TaskUtils.Empty
        End Function


        ''' <summary>
        ''' Lädt die Daten aus der Datenquelle.
        ''' </summary>
        Protected Overrides Function LoadData(workerIn As WorkerIn, ByRef cancellationToken As System.Threading.CancellationToken, progress As IProgress(Of PartControlProgress)) As Object
            ' Metadaten prüfen
            If Metadata Is Nothing Then
                ' LoadData returns Nothing in every case. Its only effect is this log entry when
                ' the metadata is missing.
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Return Nothing
            End If

            Return Nothing
        End Function
        ''' <summary>
        ''' Wird vor dem Speichern des Workspaces aufgerufen.
        ''' </summary>
        Protected Overrides Sub PrepareForSaving()
            ' The view model stores its current state before the workspace is written.
            If _viewModel IsNot Nothing Then
                _viewModel.Save()
            End If

        End Sub

        ''' <summary>
        ''' The base result is discarded. The context returned is Host.AppInfo, with its PartContext
        ''' set to the caller's container key when there is a caller.
        ''' </summary>
        Public Overrides Function GetSpecificAppContext() As ApplicationContext
            MyBase.GetSpecificAppContext()

            Dim specAppContext As ApplicationContext = Host.AppInfo
            If _callerParameters IsNot Nothing Then
                specAppContext.PartContext = _callerParameters.ContainerPartKey
            End If

            Return specAppContext
        End Function

        ''' <summary>
        ''' The order matters: handlers and registrations are removed first, and the close
        ''' notification is sent while _viewModel still exists, because
        ''' RaiseSelectionPartClosed(False) uses its DataFields.
        ''' </summary>
        Public Overrides Sub Release()
            RemoveHandler Me.KeyDown, AddressOf OnKeyboardKeyDown
            RemoveHandlerAsyncLoadCompleted()
            ' This removes only the service that PrepareStandalone registered. Resetting the field
            ' to Guid.Empty keeps a second Release from removing it again.
            If (_callerGuidStandalone <> Guid.Empty) Then
                ServiceManager.Current.Remove(_callerGuidStandalone)
                _callerGuidStandalone = New Guid()
            End If
            ' The Closing flag is set by RaiseSelectionPartClosed, so a caller that was already
            ' notified by accept or abort is not notified a second time.
            If Not _callerParameters Is Nothing AndAlso Not _callerParameters.Closing Then
                RaiseSelectionPartClosed(False)
            End If
            ' Clearing the content and references drops the view and the caller objects before the
            ' base release runs.
            MyBase.Content = Nothing
            _view = Nothing
            _viewModel = Nothing
            _callerService = Nothing
            _callerParameters = Nothing

            MyBase.Release()
        End Sub

#End Region

        ''' <summary>
        ''' Das Selection-Part wird als modaler Dialog gestartet.
        ''' </summary>
        Public Sub ShowDialog()
            ' Metadaten prüfen
            If Metadata Is Nothing Then
                TraceLog.Logger.Error("Die Metadaten sind ungültig.")
                Exit Sub
            End If

            ' The reset runs before the dialog is created, so the dialog opens with default
            ' values.
            If DoNotSaveInputValues Then
                ExcecuteReset()
            End If

            ' Dialog Window anzeigen
            Dim dialog As New SelectionPartDialog(Me, Host)
            ' The dialog's OnClose result is routed into RaiseSelectionPartClosed, so dialog use
            ' and inline use report to the caller the same way.
            AddHandler dialog.OnClose, AddressOf SelectionDialog_OnClose
            dialog.DoWork()
        End Sub


        ''' <summary>
        ''' Method to pass a set of values (key/value) to next called Part
        ''' </summary>
        ''' <returns>Set of values if available. Nothing if none parameterType is set</returns>
        Public Overrides Function GetMasterDetailParameters() As Renlarex.Shared.RealTimeData.Common.NamedParameters

            ' The field values come from the view model and are copied into a new collection. The
            ' "$Preview" marker is added only for print or preview.
            Dim masterdetailparam As New NamedParameters
            masterdetailparam.AddRange(_viewModel.GetMasterDetailParameter)

            ' Example: after the preview command, "$Preview" is "-1"; after the print command, it
            ' is "0". If the view model already provided "$Preview", that entry is overwritten
            ' instead of a second one being added.
            If _isReportPreview Or _isReportPrintOut Then
                Dim reportParamPreview As NamedParameter = masterdetailparam.TryGetItem("$Preview")
                If reportParamPreview Is Nothing Then
                    reportParamPreview = New NamedParameter()
                    With reportParamPreview
                        .Name = "$Preview"
                        .DataType = Renlarex.Shared.RealTimeData.Common.Enumerations.DataTypeSimple.Integer
                    End With
                    masterdetailparam.Add(reportParamPreview)
                End If
                If _isReportPreview Then
                    reportParamPreview.Value = "-1"
                End If
                If _isReportPrintOut Then
                    reportParamPreview.Value = "0"
                End If
            End If

            Return masterdetailparam
        End Function


        ''' <summary>
        ''' sucess is True when the dialog was confirmed and False when it was cancelled.
        ''' </summary>
        Private Sub SelectionDialog_OnClose(sucess As Boolean)
            ' Dialog wird geschlossen, Part informieren
            RaiseSelectionPartClosed(sucess)
        End Sub

        ''' <summary>
        ''' The result is built by assigning to the function name. It is False when there is no view
        ''' model, True when the field validation finds errors, and otherwise the cancel result of
        ''' the OnExecute macro.
        ''' </summary>
        Public Function HasValidationErrors() As Boolean
            If _viewModel IsNot Nothing Then
                HasValidationErrors = _viewModel.CollectErrors
                'Execute only if no validation error occures
                If HasValidationErrors = False Then
                    ' Macro ausführen
                    Dim partmetadata As SelectionPart = CType(Metadata, SelectionPart)
                    Dim macroCanceled As Boolean
                    ' The OnExecute macro runs only after the fields pass validation. If the macro
                    ' cancels, that counts as a validation error and stops the close.
                    _viewModel.ExecuteMacro(partmetadata.OnExecute, partmetadata.Name & ".OnExecute", macroCanceled)
                    HasValidationErrors = macroCanceled
                End If
            End If
        End Function

        ''' <summary>
        ''' This is the single exit path for accept, print, preview, abort, dialog close and
        ''' Release.
        ''' </summary>
        Public Sub RaiseSelectionPartClosed(success As Boolean)

            ' Einige lokale Variablen
            Dim masterdetailparam As NamedParameters = Nothing

            ' Je nachdem, ob der Dialog erfolgreich war, die Werte
            ' auslesen oder die eingegeben Daten verwerfen
            If (success) Then
                ' On success the output parameters are collected, including "$Preview" according
                ' to the print and preview flags.
                masterdetailparam = GetMasterDetailParameters()
            Else
                Dim partmetadata As SelectionPart = CType(Metadata, SelectionPart)
                ' On failure the field edits are discarded and OutParams stays Nothing.
                _viewModel.DataFields.OnSaveOrDiscard(True)
            End If

            ' Den Aufrufer benachrichtigen.
            ' In _masterdetailparameters stehen jetzt die gewählten Inhalte.
            If _callerParameters IsNot Nothing Then
                ' The caller receives this control together with the outcome. Closing = True is
                ' what prevents Release from reporting again.
                _callerParameters.SelControl = Me
                _callerParameters.OutParams = masterdetailparam
                _callerParameters.Success = success
                _callerParameters.Closing = True
                If _callerParameters.DispFrame IsNot Nothing Then
                    ' Send event to continue after ChooseDialog on awaiting caller.
                    _callerParameters.DispFrame.Continue = False
                End If
            End If

            ' The event is raised even without a caller entry; in that case its argument is
            ' Nothing.
            RaiseEvent ClosePartProgrammatically(Me, _callerParameters)

        End Sub

        Public Sub RaiseResizeHostWindow()
            RaiseEvent ResizeHostWindow(Me, New EventArgs)
        End Sub


#Region " Command methods "

        ''' <summary>
        ''' Bindings are added only when the view was actually shown, because InitializeView calls
        ''' this only after OnCurrent allows it.
        ''' </summary>
        Private Sub InitializeCommandBindings()
            If _view Is Nothing Then
                Exit Sub
            End If

            ' Kommandos definieren und zur View hinzufügen.
            _view.CommandBindings.Add(New CommandBinding(SelectionPartCommands.AcceptCommand, AddressOf AcceptCommand_Executed, AddressOf AcceptCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(SelectionPartCommands.PrintCommand, AddressOf PrintCommand_Executed, AddressOf PrintCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(SelectionPartCommands.PreviewCommand, AddressOf PreviewCommand_Executed, AddressOf PreviewCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(SelectionPartCommands.ResetCommand, AddressOf ResetCommand_Executed, AddressOf ResetCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(SelectionPartCommands.AbortCommand, AddressOf AbortCommand_Executed, AddressOf AbortCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(SelectionPartCommands.SaveUserSettingCommand, AddressOf SaveUserSettingCommand_Executed, AddressOf SaveUserSettingCommand_CanExecute))
            _view.CommandBindings.Add(New CommandBinding(SelectionPartCommands.DeleteUserSettingCommand, AddressOf DeleteUserSettingCommand_Executed, AddressOf DeleteUserSettingCommand_CanExecute))
        End Sub

        Private Sub AcceptCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            AcceptCommandExecuted()
        End Sub

        ''' <summary>
        ''' Validation and the OnExecute macro come first. A failure keeps the part open and nothing
        ''' is reported to the caller.
        ''' </summary>
        Friend Sub AcceptCommandExecuted()
            ' Execute Validation (Plausis), show error if exist
            If HasValidationErrors() Then
                Exit Sub
            End If

            ' Check if current partmode be a LightBox
            Dim lightBoxViewModel As LightBox.ConfigurationLightBoxViewModel = FindLightBoxControl(Me)
            ' Inside a light box, closing is handed to the light box's own accept command instead
            ' of RaiseSelectionPartClosed.
            If lightBoxViewModel IsNot Nothing Then
                ' Dialog as LightBox popup
                lightBoxViewModel.AcceptCommand.Execute(Nothing)
            Else
                ' Dialog as part in mainview
                _isReportPreview = False
                _isReportPrintOut = False
                ' Only the Report usage selects preview output. Unspecific and every other usage
                ' leave both flags False, so no "$Preview" is added.
                Select Case _viewModel.Usage
                    Case SelectionUsage.Report, SelectionUsage.Unspecific
                        _isReportPreview = (_viewModel.Usage = SelectionUsage.Report)
                End Select
                RaiseSelectionPartClosed(True)
            End If
        End Sub

        Private Sub AcceptCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub
        Private Sub AbortCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            AbortCommandExecuted()
        End Sub

        ''' <summary>
        ''' Aborting skips validation. Outside a light box the caller is told the part failed, and
        ''' field edits are discarded.
        ''' </summary>
        Public Sub AbortCommandExecuted()
            ' Check if current partmode be a LightBox
            Dim lightBoxViewModel As ConfigurationLightBoxViewModel = FindLightBoxControl(Me)
            If lightBoxViewModel IsNot Nothing Then
                ' Show selection part as Lightbox popup
                lightBoxViewModel.AbortCommand.Execute(Nothing)
            Else
                ' Show selection part as part in mainview
                RaiseSelectionPartClosed(False)
            End If

        End Sub
        Private Sub AbortCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        ''' <summary>
        ''' Inside a light box this behaves like accept. Validation is left to the light box, and
        ''' the print flag is not set.
        ''' </summary>
        Private Sub PrintCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            ' Check if current partmode be a LightBox
            Dim lightBoxViewModel As LightBox.ConfigurationLightBoxViewModel = FindLightBoxControl(Me)
            If lightBoxViewModel IsNot Nothing Then
                ' Show selection part as  LightBox popup
                lightBoxViewModel.AcceptCommand.Execute(Nothing)
                Exit Sub
            End If

            ' First of all check for validation errors
            If HasValidationErrors() Then
                Exit Sub
            End If
            ' Save part Output
            _isReportPreview = False
            ' The print flag is set after validation passes and just before closing, so only a
            ' successful close carries "$Preview" = "0".
            _isReportPrintOut = True
            RaiseSelectionPartClosed(True)

        End Sub

        Private Sub PrintCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        ''' <summary>
        ''' Works like the print command, except that the preview flag is set instead, giving
        ''' "$Preview" = "-1".
        ''' </summary>
        Private Sub PreviewCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            ' Check if current partmode be a LightBox
            Dim lightBoxViewModel As LightBox.ConfigurationLightBoxViewModel = FindLightBoxControl(Me)
            If lightBoxViewModel IsNot Nothing Then
                ' Show selection part as Lightbox popup
                lightBoxViewModel.AcceptCommand.Execute(Nothing)
                Exit Sub
            End If

            ' First of all check for validation errors
            If HasValidationErrors() Then
                Exit Sub
            End If

            _isReportPreview = True
            _isReportPrintOut = False
            RaiseSelectionPartClosed(True)

        End Sub

        Private Sub PreviewCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Private Sub ResetCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            ExcecuteReset()
        End Sub

        ''' <summary>
        ''' This is a no-op when there is no view model, for example after Release.
        ''' </summary>
        Private Sub ExcecuteReset()
            If Me._viewModel Is Nothing Then
                Return
            End If
            ' The order matters: the data is cleared and re-created first, then the dirty flag is
            ' cleared, then OnCurrent runs on the fresh values, and finally the user's stored
            ' defaults are laid on top.
            Me._viewModel.DataFields.ResetData()

            Me._viewModel.RaiseDataCreate(Me, New EventArgs())

            ' The cleared form is not counted as a user change.
            Me._viewModel.IsDialogDirty = False

            ' Macro ausführen
            ExecuteMacroOnCurrent()

            ' Load user's standart parameters for this part
            Me._viewModel.ResetUserSettings()

            ' After a reset, focus returns to the first input field.
            Me._viewModel.SetFirstFocus()
        End Sub

        Private Sub ResetCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            e.CanExecute = True
        End Sub

        Private Sub SaveUserSettingCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            'Set the user setting
            If Me._viewModel Is Nothing Then
                Return
            End If
            Me._viewModel.SaveUserSetting()

        End Sub

        Private Sub SaveUserSettingCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            ' Without a view model, saving and deleting user settings are both disabled; otherwise
            ' the view model decides.
            If Me._viewModel Is Nothing Then
                e.CanExecute = False
                Return
            End If
            e.CanExecute = Me._viewModel.CanSaveUserSetting()

        End Sub

        Private Sub DeleteUserSettingCommand_Executed(sender As Object, e As ExecutedRoutedEventArgs)
            'Set the user setting
            If Me._viewModel Is Nothing Then
                Return
            End If
            Me._viewModel.DeleteUserSetting()

        End Sub

        Private Sub DeleteUserSettingCommand_CanExecute(sender As Object, e As CanExecuteRoutedEventArgs)
            If Me._viewModel Is Nothing Then
                e.CanExecute = False
                Return
            End If
            e.CanExecute = Me._viewModel.CanDeleteUserSetting()

        End Sub

#End Region

        ''' <summary>
        ''' Only the given element's own DataContext is checked, not its ancestors, and the match is
        ''' by type name. Every caller passes Me, so the test is whether this control is bound to a
        ''' light box view model.
        ''' </summary>
        Private Shared Function FindLightBoxControl(parent As FrameworkElement) As LightBox.ConfigurationLightBoxViewModel
            FindLightBoxControl = Nothing

            ' Any other DataContext, or none, makes the function return Nothing, and the callers
            ' then take the inline path.
            If parent IsNot Nothing AndAlso parent.DataContext IsNot Nothing AndAlso parent.DataContext.GetType().Name = "ConfigurationLightBoxViewModel" Then
                Return CType(parent.DataContext, LightBox.ConfigurationLightBoxViewModel)
            End If

        End Function


        ''' <summary>
        ''' Executes the macro if exits and returns True if successful or if no macro on current is declared,
        ''' False when it was canceled.
        ''' </summary>
        ''' <remarks>When the current is canceled, it cannot be shown, because for the next skip or for the
        ''' use as smart detail for a new primary part, the paralleltable must be visible</remarks>
        Private Function ExecuteMacroOnCurrent() As Boolean
            ' Macro ausführen
            Dim partmetadata As SelectionPart = CType(Metadata, SelectionPart)
            ' macroCanceled is set through the ByRef argument of ExecuteMacro.
            Dim macroCanceled As Boolean
            _viewModel.ExecuteMacro(partmetadata.OnCurrent, partmetadata.Name & "OnCurrent", macroCanceled)
            ' InitializeView uses this result to decide whether to show the view; ExcecuteReset
            ' ignores it.
            Return Not macroCanceled
        End Function

        ''' <summary>
        ''' A selection part has no key fields, so this returns Nothing.
        ''' </summary>
        Protected Overrides Function GetKeyFields() As List(Of FieldElement)

            Return Nothing

        End Function

    End Class

End Namespace
