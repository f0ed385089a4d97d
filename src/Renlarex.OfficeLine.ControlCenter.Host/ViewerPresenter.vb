' Hosts one data part (pivot, report, master-detail, control-center, data search, data edit or
' selection part) inside a WPF tool view and drives its lifecycle for the surrounding viewer.
' Initialize reads the host's parameter bag, picks the part kind from marker keys in the custom
' parameters, and builds application info; it then starts an asynchronous load that asks each
' server configuration in turn for the part metadata. InitializeServerCompletion turns that
' metadata into a part control. When a selection dialog is due, it first shows that dialog modally
' and then reruns the load with the dialog's output. Reports are either printed straight away or
' opened as a preview driven by self-detaching event handlers. Each wait or error graphic replaces
' the previous one in the view's grid, and size and caption values are read from and written to
' the shared PresenterPropertyCache under the part name.
Imports System.Globalization
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Windows
Imports System.Windows.Controls
Imports Microsoft.Win32
Imports Renlarex.Core.Diagnostics
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.ControlCenter.Host.Helper
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.Shared
Imports Renlarex.OfficeLine.Shared.Customizing
Imports Renlarex.OfficeLine.Shared.Helpers
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.ControlCenter.Controller.PartControls
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Chart
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.List
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.PartContainer
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Report
Imports Renlarex.Shared.ControlCenter.Controller.PartControls.Selection
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Graphics
Imports Renlarex.Shared.Dialogs.Wpf.Behavior
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.RealTimeData.Common.Enumerations
Imports Renlarex.Shared.RealTimeData.Common.Exceptions

Partial Public Class ViewerPresenter
    Inherits ControlCenterHostBase

    ''' <summary>
    ''' Part kinds this presenter can host. Initialize picks one from marker keys in the custom
    ''' parameters, and the value then steers the license check, the application token, the error
    ''' translation and which branch of InitializeServerCompletion builds the part.
    ''' </summary>
    Private Enum AuskunftPartType
        PivotPart
        ReportPart
        MasterDetailPart
        ControlCenterPart
        DataSearchPart
        DataEditPart
        SelectionPart
    End Enum

    ''' <summary>
    ''' Key given to the selection part that InitializeServerCompletion creates for a report that
    ''' defines none.
    ''' </summary>
    Private Const ReportSelectionPartNameOnTheFly = "selPrinterSettings.Sage.System"
    ''' <summary>
    ''' Set once a selection dialog has been confirmed. It keeps the second pass through
    ''' InitializeServerCompletion, which is started with the dialog's output, from showing the
    ''' dialog again. It also decides whether cancelling closes the form.
    ''' </summary>
    Private _selPartAlreadyShowed As Boolean

    ''' <summary>
    ''' Used for the ReportBeforePrintRequest DCM call; without it, that call and the suppress-print
    ''' handling are skipped.
    ''' </summary>
    Private _mandant As Mandant

    ''' <summary>
    ''' BeginWait and ShowError both call CleanGraphics before adding their own graphic, so a new
    ''' graphic always replaces the previous one.
    ''' </summary>
    Private _waitGraphic As WaitGraphic
    Private _errorGraphic As ErrorGraphic
    ''' <summary>
    ''' True when the caller passed NoSelection. It suppresses both the on-the-fly report selection
    ''' part and the report selection dialog.
    ''' </summary>
    Private _noSelectionPart As Boolean

    ''' <summary>
    ''' Only created for pivot parts, in Initialize.
    ''' </summary>
    Private _loadResWindow As Global.Renlarex.Shared.ControlCenter.Pivot.LoadingThemeAndResourcesWindow

    Private _requestedPartType As AuskunftPartType

    ''' <summary>
    ''' Gibt an ob als aktuelles Panel oder als Report frei erstanden ist
    ''' </summary>
    Private _isReportPrint As Boolean

    ''' <summary>
    ''' Filled by SetApplicationProperties from GetUseRuntimeCaching.
    ''' PrepareToGetCachedForEmptyReopen refuses to prepare caching while it is False.
    ''' </summary>
    Private _runTimeCachingEnabled As Boolean

    ''' <summary>
    ''' Names of report parameters used in the report flow. ReportSelectionPartHandleParameters
    ''' deduplicates the printer and paper-bin entries, and $Preview chooses between printing and
    ''' preview. The caption, follow-up question and suppress-print entries are set from metadata or
    ''' from the before-print DCM call.
    ''' </summary>
    Private Const StandardPrinterName As String = "$StandardPrinter"
    Private Const PaperBin1Name As String = "$PaperBin1"
    Private Const PaperBin2PrinterName As String = "$PaperBin2Printer"
    Private Const PaperBin2Name As String = "$PaperBin2"
    Private Const PaperBin3PrinterName As String = "$PaperBin3Printer"
    Private Const PaperBin3Name As String = "$PaperBin3"
    Private Const PreviewName As String = "$Preview"
    Private Const AccessCaptionName As String = "$AccessCaption"
    Private Const FollowUpQuestionName As String = "$FollowUpQuestion"
    Private Const SuppressDefaultPrintName As String = "$SuppressDefaultPrint"
    Private Const ReportTypeName As String = "$ReportTypeName"

    ''' <summary>
    ''' Runs once per process before the first ViewerPresenter is used, so PartHelperPublic is
    ''' initialised before any part is created.
    ''' </summary>
    Shared Sub New()
        PartHelperPublic.Init()
    End Sub

    ''' <summary>
    ''' Name of the part or report taken from the parameter bag. It is the part name reloaded by
    ''' UpdateAsync and the key for every PresenterPropertyCache lookup.
    ''' </summary>
    Private _partName As String
    ''' <summary>
    ''' Optional revision of this presenter's own; when set, IsEnviromentRevisionValid also requires
    ''' it to equal the core's current revision.
    ''' </summary>
    Private _enviromentRevision As IEnviromentRevision

    ''' <summary>
    '''Bekommt vom Mandant den PartName eines Parts
    ''' </summary>
    Public Overrides Function Initialize(ByVal mandantIn As Mandant, ByVal parameterBag As ParameterBag, ByVal client As Object) As Boolean?
        ' The part itself is built later. InitializeServerAsync is an Async Sub, so Initialize
        ' returns as soon as the load has been started, and load failures surface through
        ' ShowError rather than as exceptions here.
        Dim start As Long = HighResolutionTimer.Now

        Try
            'Universell lesen PartName / ReportName
            _partName = GetPartName(parameterBag)

            ' The profile name includes the part name, so each part gets its own profile.
            ProfileOptimizationHelper.StartProfile("ViewerPresenter_" & _partName, True)

            _mandant = mandantIn
            ClientLink = client

            ' Part zurücksetzen
            If HostedPart IsNot Nothing Then
                ' A reused presenter releases the previous part before anything new is built.
                HostedPart.Release()
                HostedPart = Nothing
            End If

            'Ermitteln für welchen Part genau die Parameter sind.
            Dim masterdetailParams = GetMasterDetailParams(parameterBag)

            ' The first marker found wins, in this order: for example, custom parameters holding
            ' both $IsReport and IsSelectionPart give ReportPart. Only the first three keys carry
            ' a leading $, and with no marker at all the part is treated as master-detail.
            If masterdetailParams.TryGetItem("$DataSourceIndex") IsNot Nothing Then
                _requestedPartType = AuskunftPartType.PivotPart
            ElseIf masterdetailParams.TryGetItem("$IsReport") IsNot Nothing Then
                _requestedPartType = AuskunftPartType.ReportPart
            ElseIf masterdetailParams.TryGetItem("$IsControlCenterPart") IsNot Nothing Then
                _requestedPartType = AuskunftPartType.ControlCenterPart
            ElseIf (masterdetailParams.TryGetItem("IsDataSearchPart") IsNot Nothing) Then
                _requestedPartType = AuskunftPartType.DataSearchPart
            ElseIf (masterdetailParams.TryGetItem("IsDataEditPart") IsNot Nothing) Then
                _requestedPartType = AuskunftPartType.DataEditPart
            ElseIf (masterdetailParams.TryGetItem("IsSelectionPart") IsNot Nothing) Then
                _requestedPartType = AuskunftPartType.SelectionPart
            Else
                _requestedPartType = AuskunftPartType.MasterDetailPart
            End If

            ' Prüfen ob der angeforderte Part freigegeben ist
            CheckLicenseForPartType()

            ' The part type is fixed before SetApplicationProperties runs, because that method
            ' reads it to choose the application token.
            If (_requestedPartType = AuskunftPartType.PivotPart) Then
                ' The loading window is placed at Left = Integer.MaxValue, kept out of the
                ' taskbar, and shown then hidden at once, so it is realised once without becoming
                ' visible to the user.
                _loadResWindow = New Global.Renlarex.Shared.ControlCenter.Pivot.LoadingThemeAndResourcesWindow()
                _loadResWindow.WindowStartupLocation = WindowStartupLocation.Manual

                _loadResWindow.Left = Integer.MaxValue
                _loadResWindow.ShowInTaskbar = False
                _loadResWindow.Show()
                _loadResWindow.Hide()
            End If
            ' Application properties setzen.
            SetApplicationProperties(mandantIn, parameterBag, True)

            ' ... Wenn kein Selektionsteil angezeigt werden soll definiert im
            ' ServiceCaller durch CustomParams -> NoSelection.
            ' Benötigt beispielsweise im Verkauf -> Rechnungen Form.
            Dim newParam = masterdetailParams.TryGetItem("NoSelection")
            ' NoSelection defaults to False when the key is absent; otherwise its value, which
            ' GetMasterDetailParams stored as a string, is read with GetBoolean.
            _noSelectionPart = False
            If (newParam IsNot Nothing) Then
                _noSelectionPart = newParam.GetBoolean()
            End If

            ' Server initialisieren
            InitializeServerAsync(New Tuple(Of String, NamedParameters)(_partName, masterdetailParams))

        Catch ex As Exception
            ' Any failure is logged and shown as an error graphic, including the license exception
            ' from CheckLicenseForPartType. ShowError shows nothing when GetView has not created
            ' the view yet.
            TraceLog.Logger.LogError(ex)
            ShowError(ex)
        Finally
            ' The Finally part runs on success and on failure alike. It only raises property
            ' changes when the shared cache already holds information for this part name.
            If PresenterPropertyCache.Current.HasInfos(_partName, Me) Then
                ' Zoomed = -1 marks a maximised start (see SetApplicationProperties). In that case
                ' the raise is posted to the current dispatcher at Send priority instead of being
                ' done inline.
                If parameterBag.ShortValues("Zoomed") = -1 Then

                    ' Bei kopplungsstarteten Parts wird Raisepropertychanged(neghight) solange
                    ' ignoriert bis der part ausgeblendet ist... wenn er wieder eingeblendet wird
                    ' stimmt die Höhe aber trotzdem. Deswegen mit Dispatch aufrufen. damit
                    ' Client das erstmal abhandeln kann.
                    System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(New Action(Sub()
                                                                                                     RaisePropertiesChanged()
                                                                                                 End Sub), System.Windows.Threading.DispatcherPriority.Send)

                Else
                    RaisePropertiesChanged()
                End If
            End If

        End Try

        TraceLog.Logger.LogTime("ViewerPresenter_Initialize", start, Function() String.Format("ViewerPresenter_Initialize"))
    End Function

    ''' <summary>
    ''' For starting a nonsynchronized function call
    ''' for a synchronized call see asynchronous Function
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Async Function IsEnviromentRevisionValidAsync() As Task(Of Boolean)
        Return Await MyBase.IsEnviromentRevisionValidAsync()
    End Function

    ''' <summary>
    ''' For starting a nonsynchronized function call
    ''' for a synchronized call see asynchronous Function
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Async Function PrepareReopenAsync() As Task
        Await MyBase.PrepareReopenAsync()
    End Function

    Private _hostedPart As IPartControl

    ''' <summary>
    ''' Plain wrapper over _hostedPart. CreatePartControl replaces it, and Initialize and
    ''' UpdateAsync clear it before a new part is built.
    ''' </summary>
    Private Property HostedPart As IPartControl
        Get
            Return _hostedPart
        End Get
        Set(value As IPartControl)
            _hostedPart = value
        End Set
    End Property

    Private _toolView As ToolView
    ''' <summary>
    ''' Setting a different view moves the input block. RemoveBlockUserInput runs against the old
    ''' _toolView before the field changes, and ApplyBlockUserInput runs against the new one, so the
    ''' absorb flag never stays on a view that is replaced.
    ''' </summary>
    Private Property View As ToolView
        Get
            Return _toolView
        End Get
        Set(value As ToolView)
            If Not ReferenceEquals(_toolView, value) Then
                RemoveBlockUserInput()
                _toolView = value
                ApplyBlockUserInput()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Set from the host's Zoomed value and from Resize_ messages in UpdateView. While it is True,
    ''' UpdateControlSize leaves the stored size alone.
    ''' </summary>
    Friend Property IsMaximized As Boolean

    ''' <summary>
    ''' Reads give an empty string and writes are dropped while no wait graphic exists, so progress
    ''' text that arrives after EndWait is lost.
    ''' </summary>
    Public Property WaitMessage As String
        Get
            If _waitGraphic Is Nothing Then
                Return String.Empty
            End If
            Return _waitGraphic.Message
        End Get
        Set(value As String)
            If _waitGraphic IsNot Nothing Then
                _waitGraphic.Message = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Remembers the maximised state, so UpdateView can detect the change back to normal and raise
    ''' property changes once.
    ''' </summary>
    Public Property WasMaximized As Boolean

    ''' <summary>
    ''' Only a PartContainerControl takes inplace drill-downs (see SetupPart and GetHostedPart).
    ''' With no hosted part the getter falls through and gives False, the Boolean default.
    ''' </summary>
    Public Overrides ReadOnly Property IsInplaceDrilldownPossible As Boolean
        Get
            If HostedPart IsNot Nothing Then
                Return TypeOf HostedPart Is PartContainerControl
            End If

        End Get
    End Property

    ''' <summary>
    ''' In case when we get a shutdown from Viewer, the hosted part should be prepared for
    ''' a cache prcoess, but see the comment in IsEnviromentRevisionValid(). This is done here.
    ''' </summary>
    ''' <returns>True if preparation de facto took place or False if it isn't relevant at all
    ''' (ie we aren't aware of an enviroment revision difference) or not possible
    ''' (ie the Part shows a dialog that prevents us from closing the Part tab).</returns>
    ''' <remarks>Called by Viewer.CheckMandant, according to IsEnviromentRevisionValid().</remarks>
    Public Overrides Function PrepareToGetCachedForEmptyReopen() As Boolean

        ' Each guard logs why caching was refused: caching is switched off, no part exists yet,
        ' the part is busy, or no view exists.
        If Not _runTimeCachingEnabled Then
            TraceLog.Logger.WithFuncCtx().LogInformation("RunTimeCaching is disabled.")
            Return False
        End If

        If HostedPart Is Nothing Then
            TraceLog.Logger.WithFuncCtx().LogInformation("ViewerPresenter.HostedPart is not initialized yet.")
            Return False
        End If

        If HostedPart.IsBusy Then
            TraceLog.Logger.WithFuncCtx().LogInformation("ViewerPresenter.HostedPart is busy, so we don't cache it.")
            Return False
        End If

        If View Is Nothing Then
            TraceLog.Logger.WithFuncCtx().LogInformation("ViewerPresenter.View is not initialized yet.")
            Return False
        End If

        Try
            ' The hosted part decides whether it can be cached. Only when it agrees is the shared
            ' property cache refreshed in the background, with a failure merely logged, and the
            ' zoom flags are reset so a later reopen starts unmaximised.
            Dim prepareCacheResult = HostedPart.PrepareToGetCachedForEmptyReopen()
            If prepareCacheResult Then
                PresenterPropertyCache.Current.FetchTaskRun().VoidAwaitLogError("Failed fetch PresenterPropertyCache.")

                'Reset Zoom
                IsMaximized = False
                WasMaximized = False
            End If

            Return prepareCacheResult
        Catch ex As Exception
            ' An exception from the part counts as a refusal instead of reaching the viewer.
            TraceLog.Logger.WithFuncCtx().LogError("Prepare hosted part for in memory caching failed: {0}", ex)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Override to check hosted part for changes.
    ''' Never overwrite this method to clear hosted part enviroment revision only.
    ''' This will break hosted part re-initialization!!!
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function IsEnviromentRevisionValid() As Boolean
        'Avoid base checks, if derived class is using it's own enviroment revision.
        If Not MyBase.IsEnviromentRevisionValid OrElse (
            _enviromentRevision IsNot Nothing AndAlso
            Not _enviromentRevision.Equals(CoreFactory.GetCore.GetEnviromentRevision)) Then
            ' The base check runs first and short-circuits. The own revision is only compared when
            ' one was set, so a presenter without one relies on the base class alone.
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' "PartControl"(siehe CoreFactory) neu initialisieren
    ''' </summary>
    Public Overrides Sub PrepareReopenFinished()
        ' Calling this before a part exists is treated as a usage error. The hosted part is told
        ' first and the base class second.
        If HostedPart Is Nothing Then
            Throw New NotSupportedException("HostedPart is nothing.")
        End If
        HostedPart.PrepareReopenFinished()
        MyBase.PrepareReopenFinished()
    End Sub

    ''' <summary>
    ''' Only the application info is disposed and the client link dropped. Clearing the field makes
    ''' a second call skip the Dispose.
    ''' </summary>
    Public Overrides Sub Release()
        Dim start As Long = HighResolutionTimer.Now

        If _appInfo IsNot Nothing Then
            _appInfo.Dispose()
            _appInfo = Nothing
        End If
        _clientLink = Nothing

        TraceLog.Logger.LogTime("ViewerPresenter_Release", start, Function() String.Format("ViewerPresenter_Release"))
    End Sub

    ''' <summary>
    ''' Wird bei View Initializierung aufgerufen.
    ''' Im wpf UserControl gespeichert.
    ''' Kann mehrmals aufgerufen werden 
    ''' </summary>
    Public Overrides Function GetView() As UserControl
        ' The view is created on the first call, and the same instance is returned afterwards.
        ' Assigning through View instead of the field applies the input block to it.
        If View Is Nothing Then
            View = New ToolView()
        End If

        Return View
    End Function

    ''' <summary>
    ''' Asynchroner Aufruf von InitializeServerDoWorkAsync+Folgeaktivitäten
    ''' </summary>
    ''' <param name="params"></param>
    ''' <remarks></remarks>
    Private Async Sub InitializeServerAsync(ByVal params As Tuple(Of String, NamedParameters))
        ' Callers cannot await this Async Sub, so Initialize and the selection-dialog paths return
        ' while the load runs. The Progress object posts each report back through the
        ' synchronisation context captured here, where it updates the wait message.
        Dim start As Long = HighResolutionTimer.Now

        Dim progressReporter = New Progress(Of String)(
                        Sub(userState)
                            InitializeServerProgressChanged(userState)
                        End Sub)

        ' ConfigureAwait(True) resumes on the original context, which the UI work in ShowError and
        ' InitializeServerCompletion needs. Failures are not thrown but come back in Oops.
        Dim result = Await InitializeServerDoWorkAsync(params, progressReporter, False).ConfigureAwait(True)

        If result.Oops IsNot Nothing Then
            ShowError(result.Oops.Message)
        Else
            ' Only the parameters are passed on, because the part name in Item1 has already served
            ' the load.
            InitializeServerCompletion(params.Item2, result.Part)
        End If

        TraceLog.Logger.LogTime("ViewerPresenter_InitializeServer", start, Function() String.Format("ViewerPresenter_InitializeServer"))
    End Sub

    ''' <summary>
    ''' Asynchroner Task, wird im ThreadPool ausgeführt
    ''' </summary>
    ''' <param name="params"></param>
    ''' <param name="progressReporter"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Async Function InitializeServerDoWorkAsync(ByVal params As Tuple(Of String, NamedParameters),
                                                       ByVal progressReporter As IProgress(Of String),
                                                       ByVal syncRun As Boolean) As Task(Of InitializeServerDoWorkResult)

        ' The result starts empty. With no server configurations the loop never runs, Part stays
        ' Nothing, and InitializeServerCompletion shows LoadingPartError.
        Dim result = New InitializeServerDoWorkResult()

        Try
            Dim start As Long = HighResolutionTimer.Now

            Dim index As Integer
            Dim serverPackage As Package
            ' Server configurations are asked in list order, and the first that returns a part
            ' wins. For example, with three configurations where only the second knows the part,
            ' the third is never asked. Each package gets a callback that loads metadata through
            ' LoadMetadataAsync with the drill-down id the package supplies.
            While index < _appInfo.ServerConfigurations.Count
                serverPackage = _appInfo.ServerConfigurations(index)

                'Partnerspezifisch
                result = Await serverPackage.InitializeServerAsync(AppInfo.ServerInfo, params.Item1,
                        Async Function(drillDownId)
                            ' With syncRun False the awaits keep their context; with syncRun True
                            ' they continue on any thread.
                            Return Await LoadMetadataAsync(params.Item1, drillDownId, params.Item2, CancellationToken.None).ConfigureAwait(Not syncRun)
                        End Function, progressReporter, syncRun).ConfigureAwait(Not syncRun)

                'Wurde was gefunden?
                If result.Part IsNot Nothing Then
                    Exit While
                End If

                index += 1
            End While

            ' Both progress texts are reported after the server loop has finished. With a Nothing
            ' reporter, as UpdateAsync passes, and syncRun False, nothing is shown.
            InitializeServerReportProgress(My.Resources.ConnectWithFormat(AppInfo.ServerInfo.Endpoint), progressReporter, syncRun)

            TraceLog.Logger.LogTime("ViewerPresenter_InitializeServerDoWork", start, Function() String.Format("ViewerPresenter_InitializeServerDoWork"))
            InitializeServerReportProgress(My.Resources.LoadingPart, progressReporter, syncRun)

        Catch ex As Exception
            ' Any exception is logged and returned in Oops, so the caller decides how to show it.
            ' This includes the ArgumentException from LoadMetadataAsync for a part that cannot be
            ' read.
            TraceLog.Logger.LogError(ex)
            result.Oops = ex
        End Try

        Return result

    End Function

    Private Sub InitializeServerReportProgress(ByVal userState As String, ByVal progressReporter As IProgress(Of String), ByVal useSynchronUiActualisation As Boolean)
        ' In a synchronous run no awaits yield between steps. The wait message is therefore set
        ' directly, and SharedFunctions.DoEvents gives the UI a chance to repaint. Otherwise the
        ' text goes through IProgress and reaches the UI thread asynchronously.
        If useSynchronUiActualisation Then
            InitializeServerProgressChanged(userState)
            SharedFunctions.DoEvents()
        ElseIf progressReporter IsNot Nothing Then
            progressReporter.Report(userState)
        End If
    End Sub

    Private Sub InitializeServerProgressChanged(ByVal userState As String)
        ' Empty or Nothing texts leave the current wait message unchanged.
        If Not String.IsNullOrEmpty(userState) Then
            WaitMessage = userState
        End If
    End Sub

    Private Sub InitializeServerCompletion(ByVal params As NamedParameters, ByVal partMetadata As Part)

        Dim start As Long = HighResolutionTimer.Now

        ' Covers both a server search that found nothing and an update that returned no part.
        If partMetadata Is Nothing Then
            ShowError(My.Resources.LoadingPartError)
            Return
        End If

        ' Pivot, master-detail, control-center, data search and selection parts share one path.
        ' Data-edit parts get their drill-down keys first. Reports show a selection dialog, print
        ' directly, or open a preview.
        Select Case _requestedPartType

            Case AuskunftPartType.PivotPart,
                AuskunftPartType.MasterDetailPart,
                AuskunftPartType.ControlCenterPart,
                AuskunftPartType.DataSearchPart,
                AuskunftPartType.SelectionPart

                Dim selPartMetaData As SelectionPart

                Dim shouldInitSel As Boolean = False
                ' Überprüfen ob es sich um ein Selectionpart handelt.
                If partMetadata.Type = PartType.MasterDetail Then
                    ' Only master-detail metadata can carry a selection part on this path. The
                    ' dialog is shown when that selection part exists, is not marked
                    ' ShowOnlyWhenCalled, and no dialog has been confirmed before.
                    selPartMetaData = DirectCast(partMetadata, MasterDetailPart).SelectionPart
                    If selPartMetaData IsNot Nothing AndAlso Not selPartMetaData.ShowOnlyWhenCalled AndAlso Not _selPartAlreadyShowed Then

                        shouldInitSel = True
                        Dim modalParams = New SelectionDialogModalParameters() With {
                                .PartFullname = selPartMetaData.KeyValue,
                                .ContainerPartKey = partMetadata.KeyValue,
                                .SelPart = selPartMetaData,
                                .InParams = params
                            }

                        ' The form is hidden while the modal selection dialog runs and is shown
                        ' again afterwards, whatever the dialog's result.
                        RaiseFormVisible(False)
                        Dim selFactory = New PartFactory(Me)
                        Dim partControl As IPartControl = selFactory.CreatePartControl(selPartMetaData, False)
                        partControl.Initialize()
                        partControl.ShowSelectionDialogModal(modalParams)
                        RaiseFormVisible(True)

                        ' On success the temporary selection control is released, and the whole
                        ' load starts again for the container part with the dialog's output
                        ' parameters. That second pass finds _selPartAlreadyShowed set and builds
                        ' the part itself. A cancel in the first pass closes the form.
                        If modalParams.Success Then
                            _selPartAlreadyShowed = True

                            partControl.Release()
                            partControl = Nothing

                            InitializeServerAsync(New Tuple(Of String, NamedParameters)(modalParams.ContainerPartKey, modalParams.OutParams))

                        Else
                            If Not _selPartAlreadyShowed Then
                                RaiseFormClose()
                            End If
                        End If

                    End If
                End If

                ' When a dialog was shown, this pass builds nothing: the part comes from the pass
                ' started after the dialog, or not at all after a cancel.
                If Not shouldInitSel Then
                    CreateAndSetupPart(partMetadata, params)

                    ShowHostedPart()
                End If


            Case AuskunftPartType.DataEditPart
                ' The DataEditPart definition comes either straight from the metadata or from the
                ' master metadata of a master-detail part whose master is of type DataEdit.
                ' Anything else is logged and thrown.
                Dim definitionPart As DataEditPart = Nothing

                If TypeOf partMetadata Is DataEditPart Then
                    definitionPart = DirectCast(partMetadata, DataEditPart)

                ElseIf TypeOf partMetadata Is MasterDetailPart Then
                    Dim dataEditMd As MasterDetailPart = DirectCast(partMetadata, MasterDetailPart)
                    If (dataEditMd.MasterMetadata IsNot Nothing AndAlso dataEditMd.MasterMetadata.Type.Value = PartType.DataEdit) Then

                        definitionPart = DirectCast(dataEditMd.MasterMetadata.Instance, DataEditPart)
                    End If

                End If

                If definitionPart Is Nothing Then
                    Dim excp = New Exception(
                                        String.Format("Aufruf von {0}. Kein dataEdit Element gefunden.", partMetadata.KeyValue))
                    TraceLog.Logger.LogError(excp)
                    ' This exception leaves InitializeServerCompletion. Unlike errors inside
                    ' CreateAndSetupPart, it is not turned into an error graphic here.
                    Throw excp
                End If

                ' Drill-down keys are set on the definition before the part is created, so the new
                ' control starts with them.
                HandleDataEditParams(params, definitionPart)
                CreateAndSetupPart(partMetadata, params)

                ShowHostedPart()
            Case AuskunftPartType.ReportPart
                ' The metadata is expected to be a ReportPart on this path.
                Dim reportMetadata As ReportPart = TryCast(partMetadata, ReportPart)

                'Titel aus der ACCE Tabelle entnehmen
                AddNamedParameter(reportMetadata.NamedParameters, AccessCaptionName, reportMetadata.Title, DataTypeSimple.String)
                ' The caption from metadata is added only when the caller did not pass one. The
                ' follow-up question always overwrites any passed value.
                SetNamedParameter(reportMetadata.NamedParameters, FollowUpQuestionName, reportMetadata.FollowUpQuestion, DataTypeSimple.String)

                ' A report without its own selection part gets one built on the fly, so the
                ' selection dialog appears for every report unless NoSelection was passed or the
                ' part is ShowOnlyWhenCalled.
                If (Not _noSelectionPart AndAlso reportMetadata.SelectionPart Is Nothing) Then
                    reportMetadata.SelectionPart = New SelectionPart()
                    reportMetadata.SelectionPart.KeyValue = ReportSelectionPartNameOnTheFly
                End If

                If reportMetadata.SelectionPart IsNot Nothing AndAlso
                       Not reportMetadata.SelectionPart.ShowOnlyWhenCalled AndAlso
                       Not _selPartAlreadyShowed AndAlso
                       Not _noSelectionPart Then

                    Dim modalParams = New SelectionDialogModalParameters() With {
                            .PartFullname = reportMetadata.SelectionPart.KeyValue,
                            .ContainerPartKey = reportMetadata.KeyValue,
                            .SelPart = reportMetadata.SelectionPart,
                            .InParams = params
                        }

                    RaiseFormVisible(False)
                    Dim selFactory = New PartFactory(Me)
                    ' Unlike the master-detail path, the control is created from the report
                    ' metadata itself rather than from its selection part.
                    Dim partControl As IPartControl = selFactory.CreatePartControl(reportMetadata, False)
                    partControl.Initialize()
                    partControl.ShowSelectionDialogModal(modalParams)
                    RaiseFormVisible(True)

                    If modalParams.Success Then
                        _selPartAlreadyShowed = True

                        ' Handle DataSource ...
                        ReportSelectionPartHandleParameters(reportMetadata, modalParams.OutParams)

                        ' The dialog output becomes the input of the next load for the report key,
                        ' after deduplication and merging with the report's own parameters. That
                        ' pass skips the dialog and prints or previews.
                        Dim reportParams As New Tuple(Of String, NamedParameters)(reportMetadata.KeyValue, modalParams.OutParams)

                        partControl.Release()
                        partControl = Nothing

                        InitializeServerAsync(reportParams)

                    Else
                        If Not _selPartAlreadyShowed Then
                            RaiseFormClose()
                        End If
                    End If

                Else
                    ' Prevent print when $SuppressPrint = true ...

                    If _mandant IsNot Nothing Then
                        ' Before printing, the ReportBeforePrintRequest DCM entry runs with the
                        ' report's parameters. Its SuppressDefaultPrint answer is stored as
                        ' $SuppressDefaultPrint. When it is True, $Preview is forced to 0, so the
                        ' check below takes the PrintReport branch with the suppress flag in the
                        ' same parameters.
                        Dim drwPrintDcm As New DcmContextReportBeforePrintRequest(reportMetadata.KeyValue, reportMetadata, reportMetadata.NamedParameters)

                        _mandant.ExecuteDCM(DcmDefinitionManager.DcmListId.ReportBeforePrintRequest, drwPrintDcm)

                        SetNamedParameter(reportMetadata.NamedParameters, SuppressDefaultPrintName, drwPrintDcm.SuppressDefaultPrint.ToString(), DataTypeSimple.Boolean)

                        If drwPrintDcm.SuppressDefaultPrint Then
                            SetNamedParameter(reportMetadata.NamedParameters, PreviewName, "0", DataTypeSimple.Integer)
                        End If

                    End If

                    ' Diplay report printing ...
                    If CInt(reportMetadata.NamedParameters.TryGetItem(PreviewName).Value) <> -1 Then

                        ' $Preview must exist in the report parameters at this point. Any value
                        ' other than -1 prints: for example, $Preview = 0 attaches the error and
                        ' print-finished handlers, calls PrintReport, and print completion closes
                        ' the form. With -1 the report opens as a preview below.
                        CreatePartControl(partMetadata)

                        SetupHostedPart(params)

                        AddHandler DirectCast(HostedPart, ReportPartControl).ReportError, AddressOf OnReportError
                        AddHandler DirectCast(HostedPart, ReportPartControl).ReportPrintFinished, AddressOf OnReportPrintFinished

                        DirectCast(HostedPart, ReportPartControl).PrintReport(reportMetadata.KeyValue, reportMetadata.NamedParameters)

                    Else
                        ' A wait graphic is shown first. All handlers are attached before
                        ' SetupHostedPart and OpenReport, so no early event is missed. Every
                        ' handler except OnReportError detaches itself after its first call.
                        CreatePartControl(partMetadata)

                        BeginWait(My.Resources.LoadingReport)

                        AddHandler HostedPart.AsyncLoadCompleted, AddressOf OnReportViewerLoaded
                        AddHandler DirectCast(HostedPart, ReportPartControl).ReportError, AddressOf OnReportError
                        AddHandler DirectCast(HostedPart, ReportPartControl).ReportPreviewAvailable, AddressOf OnReportPreviewAvailable
                        AddHandler DirectCast(HostedPart, ReportPartControl).ReportViewLoaded, AddressOf OnReportViewLoaded
                        AddHandler DirectCast(HostedPart, ReportPartControl).ReportClose, AddressOf OnReportClosed

                        SetupHostedPart(params)

                        DirectCast(HostedPart, ReportPartControl).OpenReport()
                    End If

                End If

        End Select

        TraceLog.Logger().LogTime("ViewerPresenter_InitializeServerCompletion", start, Function() String.Format("ViewerPresenter_InitializeServerCompletion"))

    End Sub

    ''' <summary>
    ''' Called for data-edit parts only. When the caller passes a non-empty Action, the metadata is
    ''' left alone; otherwise the part is pointed at one record through its drill-down keys.
    ''' </summary>
    Private Sub HandleDataEditParams(ByVal params As NamedParameters, ByVal dataEditMeta As DataEditPart)
        Dim actionIsValid As Boolean

        Dim paramAction = params.TryGetItem("Action")
        actionIsValid = paramAction IsNot Nothing AndAlso Not String.IsNullOrEmpty(paramAction.Value)

        If Not actionIsValid Then
            'Bei DataEdit nur der DrillDown Key
            Dim drillDownKeyValues = New String(3) {} '{MandantId, SuchWert1, SuchWert2, SuchWert3}
            Dim paramPrmKey = params.TryGetItem("PrimaryKeyValue1")
            If paramPrmKey IsNot Nothing Then drillDownKeyValues(1) = paramPrmKey.Value
            paramPrmKey = params.TryGetItem("PrimaryKeyValue2")
            If paramPrmKey IsNot Nothing Then drillDownKeyValues(2) = paramPrmKey.Value

            PartHelperPublic.SetDrilldownKeys(PartHelperPublic.GetKeyFieldValues(dataEditMeta, drillDownKeyValues), dataEditMeta)
        End If
    End Sub

#Region "Report Preview MessageBox"


    ''' <summary>
    ''' Runs once the report preview is available. Each guard returns quietly and any failure is
    ''' only logged, so a missing view or metadata leaves the form without the message box.
    ''' </summary>
    Private Sub ShowReportPreviewMessageBox()

        Try
            If View Is Nothing Then Return

            Dim hostedReportPart = TryCast(HostedPart, ReportPartControl)
            If hostedReportPart Is Nothing Then Return
            If hostedReportPart.Metadata Is Nothing Then Return
            If hostedReportPart.Metadata.NamedParameters Is Nothing Then Return

            Dim displayCaption As String = Nothing
            'Wir nehmen direkt den Titel.
            Dim namedPar As NamedParameter = hostedReportPart.Metadata.NamedParameters.TryGetItem(AccessCaptionName)
            ' Caption precedence: first the $AccessCaption parameter, whether passed by the caller
            ' or added from metadata, then the metadata title when that parameter is empty.
            If namedPar IsNot Nothing Then
                displayCaption = namedPar.Value
            End If
            If String.IsNullOrEmpty(displayCaption) Then
                displayCaption = hostedReportPart.Metadata.Title
            End If

            Dim msgBoxText = String.Format(My.Resources.ReportOpenedInExternalWindow, displayCaption, Environment.NewLine)

            ' The box tells the user that the report is in an external window. Its StateChanged
            ' event decides between closing the form and switching to the preview.
            Dim mBoxViewModel = ShowCustomMessageBox(View.ControlCenterGrid, msgBoxText, MessageType.Confirmation2Buttons,
                                 My.Resources.Preview, My.Resources.ClosePreview, My.Resources.SwitchToPreview, False, True, False)


            AddHandler mBoxViewModel.StateChanged, AddressOf ReportPreviewMessageBoxOnClose

        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
        End Try
    End Sub

    Private Sub ReportPreviewMessageBoxOnClose(sender As Object, args As StateChangedEventArgs)

        ' Ignored once the hosted part is no longer a report control. Close closes the hosting
        ' form, Activate brings the external report process to the front, and other states do
        ' nothing. The handler stays attached, so repeated activations keep working.
        Dim hostedReportPart = TryCast(HostedPart, ReportPartControl)
        If (hostedReportPart Is Nothing) Then Return

        Select Case args.State

            Case StateChangedEventArgs.CustomMessageBoxState.Close
                RaiseFormClose()

            Case StateChangedEventArgs.CustomMessageBoxState.Activate
                hostedReportPart.ActivateClientProcess()

        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Reached on errors from both the print path and the preview path.
    ''' </summary>
    Private Sub OnReportError(ByVal sender As Object, ByVal e As ReportErrorEventArgs)
        Try
            ' An EndWait failure is swallowed so that the error message is still shown.
            Try
                EndWait()
            Catch
            End Try
            If View IsNot Nothing Then
                Dim messageBoxText As CustomMessageBoxViewModel

                ' The report signals an empty result with the exact, case-sensitive message
                ' NoDataAvailable. That case gets a warning with its own text instead of the
                ' formatted error.
                If (e.Ex.Message.Equals("NoDataAvailable")) Then
                    messageBoxText = ShowCustomMessageBox(View.ControlCenterGrid, My.Resources.NoDataAvailable,
                                                                  MessageType.Warning1Button, My.Resources.InfoTitle,
                                                                  My.Resources.Hide, My.Resources.Close, True, True, False)
                Else
                    messageBoxText = ShowCustomMessageBox(View.ControlCenterGrid, My.Resources.ErrorReportFormat(e.Ex.Message),
                                                                  MessageType.Error, My.Resources.ErrorTitle,
                                                                  My.Resources.Hide, My.Resources.Close, True, True, False)
                End If
                AddHandler messageBoxText.StateChanged, AddressOf ErrorMessageBoxOnClose
            End If

        Catch ex As Exception
            ' When showing the box fails, the original report exception is logged, not the one
            ' raised while showing it, and nothing is displayed.
            TraceLog.Logger.LogError(e.Ex)

        End Try

    End Sub

    ''' <summary>
    ''' The handler removes itself on the first state change of any kind, and only the Activate
    ''' state closes the form.
    ''' </summary>
    Private Sub ErrorMessageBoxOnClose(sender As Object, args As StateChangedEventArgs)
        Dim messageBoxText = TryCast(sender, CustomMessageBoxViewModel)

        RemoveHandler messageBoxText.StateChanged, AddressOf ErrorMessageBoxOnClose

        If args.State = StateChangedEventArgs.CustomMessageBoxState.Activate Then
            RaiseFormClose()
        End If

    End Sub

    ''' <summary>
    ''' Opens the report and detaches itself, so it acts only on the first AsyncLoading event.
    ''' </summary>
    Private Sub OnReportViewLoading(ByVal sender As Object, ByVal e As System.EventArgs)
        DirectCast(HostedPart, ReportPartControl).OpenReport()
        RemoveHandler DirectCast(HostedPart, ReportPartControl).AsyncLoading, AddressOf OnReportViewLoading
    End Sub

    ''' <summary>
    ''' Detaches itself on the first load-completed event and does nothing else.
    ''' </summary>
    Private Sub OnReportViewerLoaded(ByVal sender As Object, ByVal e As AsyncLoadCompletedEventArgs)
        RemoveHandler HostedPart.AsyncLoadCompleted, AddressOf OnReportViewerLoaded
    End Sub

    ''' <summary>
    ''' The preview was closed: the handler detaches and closes the hosting form.
    ''' </summary>
    Private Sub OnReportClosed(ByVal sender As Object, ByVal e As System.EventArgs)
        RemoveHandler DirectCast(HostedPart, ReportPartControl).ReportClose, AddressOf OnReportClosed

        RaiseFormClose()
    End Sub

    ''' <summary>
    ''' The wait graphic from the preview path is removed once the report view has loaded, and the
    ''' handler runs only once.
    ''' </summary>
    Private Sub OnReportViewLoaded(ByVal sender As Object, ByVal e As System.EventArgs)
        EndWait()

        RemoveHandler DirectCast(HostedPart, ReportPartControl).ReportViewLoaded, AddressOf OnReportViewLoaded
    End Sub

    ''' <summary>
    ''' Ends the wait and detaches, then tells the user through ShowReportPreviewMessageBox that the
    ''' preview runs in an external window.
    ''' </summary>
    Private Sub OnReportPreviewAvailable(ByVal sender As Object, ByVal e As System.EventArgs)
        EndWait()

        RemoveHandler DirectCast(HostedPart, ReportPartControl).ReportPreviewAvailable, AddressOf OnReportPreviewAvailable

        ShowReportPreviewMessageBox()
    End Sub

    ''' <summary>
    ''' Failures while creating or setting up the part are logged and shown as the generic
    ''' LoadingPartError graphic instead of the exception text.
    ''' </summary>
    Private Sub CreateAndSetupPart(ByVal partMetadata As Part, ByVal params As NamedParameters)
        Dim start As Long = HighResolutionTimer.Now

        Try
            CreatePartControl(partMetadata)
            SetupHostedPart(params)
        Catch ex As Exception
            TraceLog.Logger.LogError(ex)
            ShowError(My.Resources.LoadingPartError)
        End Try

        TraceLog.Logger().LogTime("ViewerPresenter_CreateAndSetupPart", start, Function() String.Format("ViewerPresenter_CreateAndSetupPart"))
    End Sub

    ''' <summary>
    ''' The short overload passes no drill-down id, so GetPart is asked for the default
    ''' configuration.
    ''' </summary>
    Public Overrides Sub InplaceDrilldown(partName As String, parameter As DrilldownParameter)
        InplaceDrilldown(partName, parameter, String.Empty)
    End Sub

    ''' <summary>
    ''' An existing inplace drill-down with the same part key and caller id is updated with the new
    ''' drill-down parameter. Otherwise new metadata is loaded, a configuration is created in the
    ''' core, and a chart or list control is built and handed to the container. Either way the
    ''' resulting part is highlighted.
    ''' </summary>
    Public Overrides Sub InplaceDrilldown(partName As String, parameter As DrilldownParameter, ByVal newDrillDownId As String)
        If String.IsNullOrEmpty(partName) Then
            TraceLog.Logger.Error("Es wurde kein PartName angegeben.")
            Return
        End If

        If parameter Is Nothing Then
            TraceLog.Logger.Error("Es wurden keine Parameter angegeben.")
            Return
        End If

        ' GetHostedPart gets an empty drill-down id, so matching uses the key and caller id only,
        ' never newDrillDownId.
        Dim createPart As IPartControl = GetHostedPart(partName, parameter.CallerId, String.Empty)

        If createPart IsNot Nothing Then
            createPart.Metadata.Drilldown = parameter
            createPart.Update(True, False)
        Else
            Dim coreFacad As IRealTimeDataCore = CoreFactory.GetCore()

            Dim basePart As Part
            Dim partMetadata As Part = Nothing

            ' Metadata is read only from an initialised core. If the core is not initialised, the
            ' part counts as not found and only an error is logged.
            If coreFacad.IsInitialized Then
                partMetadata = coreFacad.GetPart(partName, newDrillDownId, AppInfo)
            End If

            If partMetadata Is Nothing Then
                TraceLog.Logger.LogError("Es konnten keine Metadaten für das Part '{0}' ermittelt werden.", partName)
                Return
            End If

            ' The metadata gets a fresh layout before the configuration is created from it.
            partMetadata.Layout = New PartLayout

            basePart = coreFacad.CreatePart(partMetadata, AppInfo)

            If basePart Is Nothing Then
                TraceLog.Logger.LogError("Für das Part '{0}' konnte keine Konfiguration angelegt werden.", partName)
                Return
            End If

            partMetadata.Drilldown = parameter


            ' Only chart and list parts are built inplace.
            Select Case partMetadata.Type
                Case PartType.Chart
                    createPart = New ChartPartControl(Me, DirectCast(partMetadata, ChartPart), False)

                Case PartType.List
                    createPart = New ListPartControl(Me, DirectCast(partMetadata, ListPart), False)

            End Select

            'ich brauche eine Höhe auch wenn die Metadaten später geladen werden (siehe SetupPart).
            createPart.Metadata.Layout.Height = createPart.Metadata.Height

            ' The new control takes its ConfigurationId from the configuration that CreatePart
            ' just returned. GetHostedPart compares this id when a drill-down id is given.
            createPart.Metadata.ConfigurationId = basePart.ConfigurationId

            SetupPart(createPart, True, True)

        End If

        If createPart IsNot Nothing Then
            createPart.Highlight()
        End If

    End Sub

    ''' <summary>
    ''' Forwards to the container; with any other kind of hosted part nothing happens.
    ''' </summary>
    Private Sub SetupPart(ByVal partControl As IPartControl, ByVal activatePart As Boolean, ByVal ignoreHighResources As Boolean)
        If TypeOf HostedPart Is PartContainerControl Then
            DirectCast(HostedPart, PartContainerControl).SetupPart(partControl, activatePart, ignoreHighResources)
        End If
    End Sub

    ''' <summary>
    ''' Looks for an inplace drill-down control of the container with the given key and caller id. A
    ''' non-empty drillDownId must also equal that control's ConfigurationId. Returns Nothing when
    ''' the host is not a container, when the container has no drill-down controls, or when nothing
    ''' matches.
    ''' </summary>
    Private Function GetHostedPart(ByVal partName As String, ByVal callerId As String, ByVal drillDownId As String) As IPartControl
        If TypeOf HostedPart Is PartContainerControl Then
            If (String.IsNullOrEmpty(drillDownId)) Then

                If DirectCast(HostedPart, PartContainerControl).GetDrillDownControls().Count > 0 Then
                    Return DirectCast(HostedPart, PartContainerControl).GetDrillDownControls().Where(Function(p As IPartControl)
                                                                                                         Return (p.Metadata IsNot Nothing AndAlso
                                                                                                                 String.Equals(p.Metadata.KeyValue, partName) AndAlso
                                                                                                                 p.Metadata.Drilldown IsNot Nothing AndAlso
                                                                                                                 p.Metadata.Drilldown.IsInplace AndAlso
                                                                                                                 String.Equals(p.Metadata.Drilldown.CallerId, callerId))
                                                                                                     End Function).FirstOrDefault()
                End If
            Else
                Return DirectCast(HostedPart, PartContainerControl).GetDrillDownControls().Where(Function(p As IPartControl)
                                                                                                     Return (p.Metadata IsNot Nothing AndAlso
                                                                                                            String.Equals(p.Metadata.KeyValue, partName) AndAlso
                                                                                                            String.Equals(p.Metadata.ConfigurationId, drillDownId) AndAlso
                                                                                                            p.Metadata.Drilldown IsNot Nothing AndAlso
                                                                                                            p.Metadata.Drilldown.IsInplace AndAlso
                                                                                                            String.Equals(p.Metadata.Drilldown.CallerId, callerId))
                                                                                                 End Function).FirstOrDefault()
            End If
        End If

        Return Nothing
    End Function


    ''' <summary>
    ''' Removes both graphics from the grid if they are in it. The fields are cleared only when a
    ''' view exists.
    ''' </summary>
    Public Sub CleanGraphics()
        If View IsNot Nothing Then
            If _errorGraphic IsNot Nothing AndAlso View.ControlCenterGrid.Children.Contains(_errorGraphic) Then
                View.ControlCenterGrid.Children.Remove(_errorGraphic)
            End If

            If _waitGraphic IsNot Nothing AndAlso View.ControlCenterGrid.Children.Contains(_waitGraphic) Then
                View.ControlCenterGrid.Children.Remove(_waitGraphic)
            End If

            _errorGraphic = Nothing
            _waitGraphic = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Clears every child of the grid, not only the graphics, before the wait graphic is added, so
    ''' the view must already exist.
    ''' </summary>
    Public Sub BeginWaitPrinting()
        View.ControlCenterGrid.Children.Clear()
        BeginWait(My.Resources.WaitPrint)
    End Sub

    ''' <summary>
    ''' Replaces any error or wait graphic with a new wait graphic that carries the message. It
    ''' needs both the view and the application info, whose terminal-server flag is passed to the
    ''' graphic.
    ''' </summary>
    Public Sub BeginWait(ByVal message As String)

        CleanGraphics()

        _waitGraphic = New WaitGraphic(True, _appInfo.IsTerminalServerClient)
        _waitGraphic.Name = "WaitGraphic"
        _waitGraphic.Message = message
        View.ControlCenterGrid.Children.Add(_waitGraphic)

    End Sub

    ''' <summary>
    ''' Removes only the wait graphic; an error graphic stays visible.
    ''' </summary>
    Public Sub EndWait()
        If View IsNot Nothing Then
            If _waitGraphic IsNot Nothing AndAlso View.ControlCenterGrid.Children.Contains(_waitGraphic) Then
                View.ControlCenterGrid.Children.Remove(_waitGraphic)
            End If
            _waitGraphic = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Translates an exception's message and displays a grafic error.
    ''' </summary>
    ''' <param name="ex">The error exception</param>
    ''' <remarks>
    ''' Please use this function to display error messages 
    ''' </remarks>
    Public Sub ShowError(ByVal ex As System.Exception)

        'Temporäre Übersetzung.
        If (TypeOf ex Is InvalidLicenseException AndAlso _requestedPartType = AuskunftPartType.PivotPart) Then
            ' Only a license exception raised while a pivot part is requested gets the fixed
            ' InvalidPivotLicense text. Every other exception shows its own message.
            ShowError(My.Resources.InvalidPivotLicense)
        Else
            ShowError(ex.Message)
        End If


    End Sub

    ''' <summary>
    ''' Displays a grafic error.
    ''' </summary>
    ''' <param name="errorMessage">The error message</param>
    ''' <remarks>
    ''' All existing error other waitgraphics are removed.
    ''' </remarks>
    Public Sub ShowError(ByVal errorMessage As String)
        ' With no view the error is dropped. Otherwise any previous wait or error graphic is
        ' removed first, so only the latest error is visible.
        If View IsNot Nothing Then
            CleanGraphics()

            _errorGraphic = New ErrorGraphic(errorMessage)
            View.ControlCenterGrid.Children.Add(_errorGraphic)
        End If
    End Sub

    ''' <summary>
    ''' For example, metadata Name "Orders", PartnerId "0" and PackageId "1" give
    ''' IDH_Orders_0_1.htm. Report controls always use one fixed id, and with no hosted part or
    ''' metadata the id is empty.
    ''' </summary>
    Public Overrides Function GetHelpID() As String
        Dim helpID = String.Empty
        If HostedPart IsNot Nothing AndAlso HostedPart.Metadata IsNot Nothing Then
            'Bei Report ist immer default nur der eine Wert gültig.
            If TypeOf HostedPart IsNot ReportPartControl Then
                helpID = String.Concat("IDH_", String.Join("_", HostedPart.Metadata.Name, HostedPart.Metadata.PartnerId, HostedPart.Metadata.PackageId), ".htm")
            Else
                helpID = "IDH_frmSysReport.htm"
            End If
        End If
        Return helpID
    End Function

    ''' <summary>
    ''' Empty names are ignored. For dialogName "frmPrint" the id is IDH_frmPrint.htm, which
    ''' FormatDoubleQuoted quotes and CallClientMethod passes to the host's gbAppHelp call.
    ''' </summary>
    Public Overrides Sub ShowHelp(dialogName As String)
        If String.IsNullOrEmpty(dialogName) Then
            Return
        End If

        Dim helpId As String = "IDH_" & dialogName & ".htm"
        CallClientMethod("gbAppHelp(" & helpId.FormatDoubleQuoted() & ")")
    End Sub

    ''' <summary>
    ''' Activate, Deactivate and Notify are forwarded to the hosted part and are ignored before one
    ''' exists.
    ''' </summary>
    Public Overrides Sub Activate()
        If Me.HostedPart IsNot Nothing Then
            Me.HostedPart.Activate()
        End If
    End Sub

    Public Overrides Sub Deactivate()
        If Me.HostedPart IsNot Nothing Then
            Me.HostedPart.Deactivate()
        End If
    End Sub

    ''' <summary>
    ''' The load reruns for the part name saved by Initialize, and parameterBag supplies only the
    ''' custom parameters. No progress is shown because no reporter is passed. A confirmed selection
    ''' dialog is not shown again, since _selPartAlreadyShowed stays set.
    ''' </summary>
    Public Overrides Async Function UpdateAsync(ByVal mandantIn As Mandant, ByVal parameterBag As ParameterBag, ByVal cancellationToken As CancellationToken) As Task
        Dim start As Long = HighResolutionTimer.Now

        Dim masterdetailParams = GetMasterDetailParams(parameterBag)

        ' Server initialisieren
        Dim result = Await InitializeServerDoWorkAsync(New Tuple(Of String, NamedParameters)(_partName, masterdetailParams), Nothing, False).ConfigureAwait(True)

        If result.Oops IsNot Nothing Then
            ShowError(result.Oops.Message)
        ElseIf _requestedPartType <> AuskunftPartType.ReportPart Then
            ' Reports are not refreshed, so an update neither prints nor opens them again.
            ' The old part is released before its replacement is created, as in Initialize.
            If HostedPart IsNot Nothing AndAlso result.Part IsNot Nothing Then
                HostedPart.Release()
                HostedPart = Nothing
            End If
            ' When the load found nothing, the old part is kept and InitializeServerCompletion
            ' shows LoadingPartError on top.
            InitializeServerCompletion(masterdetailParams, result.Part)
        End If

        TraceLog.Logger().LogTime("ViewerPresenter_Update", start, Function() String.Format("ViewerPresenter_Update"))

    End Function

    ''' <summary>
    ''' Handles messages from the host form. For example, in Resize_True the prefix becomes a blank,
    ''' Trim removes it, and CBool("True") sets IsMaximized. GotFocus brings an external report
    ''' process to the front.
    ''' </summary>
    Public Overrides Sub UpdateView(ByVal message As String)

        Dim start As Long = HighResolutionTimer.Now

        If message.Contains("Resize_") Then
            Dim rValue As String = message
            rValue = rValue.Replace("Resize_", " ").Trim()
            IsMaximized = CBool(rValue)
        End If

        If Me.HostedPart IsNot Nothing Then

            If (message.Contains("Resize_") And HostedPart.Metadata.Layout IsNot Nothing) Then

                ' The part's control box is visible only while maximised. Going from normal to
                ' maximised only records WasMaximized; going back raises property changes once and
                ' clears the flag. UpdateControlSize then stores the size, but only in the normal
                ' state.
                HostedPart.IsControlBoxVisible = IsMaximized

                If IsMaximized And Not WasMaximized Then
                    WasMaximized = True
                ElseIf WasMaximized AndAlso Not IsMaximized Then
                    RaisePropertiesChanged()
                    WasMaximized = False
                End If

                UpdateControlSize()
            End If

            If message.Equals("GotFocus") Then
                Dim reportControl As ReportPartControl = TryCast(HostedPart, ReportPartControl)

                If reportControl IsNot Nothing Then
                    reportControl.ActivateClientProcess()
                End If
            End If

        End If

        TraceLog.Logger().LogTime("ViewerPresenter_UpdateView", start, Function() String.Format("ViewerPresenter_UpdateView"))
    End Sub

    Public Overrides Sub Notify(ByVal token As String)
        If Me.HostedPart IsNot Nothing Then
            Me.HostedPart.Notify(token)
        End If
    End Sub

    ''' <summary>
    ''' Before a part exists, the caption comes from the shared cache's initial caption for this
    ''' part name. A Nothing caption is returned as an empty string.
    ''' </summary>
    Public Overrides Function GetCaption() As String
        Dim caption As String
        If Me.HostedPart IsNot Nothing Then
            caption = Me.HostedPart.Title
        Else
            caption = PresenterPropertyCache.Current.TryGetInitialCaption(_partName, Me)
        End If
        If caption Is Nothing Then
            Return String.Empty
        Else
            Return caption
        End If
    End Function

    ''' <summary>
    ''' The height starts at 400 × ZoomFactor and is replaced by the layout height when that is
    ''' positive. For any non-selection part, a height cached for this part name then wins when the
    ''' cache has one (not NaN). Selection parts always get 450 × ZoomFactor: with ZoomFactor 1.2
    ''' that is 540, against a 480 default.
    ''' </summary>
    Public Overrides Function GetPartHeight() As Integer
        Dim height As Integer = CInt(400 * ZoomFactor)
        Dim resulted As Boolean = False

        If Me.HostedPart IsNot Nothing Then

            Dim selPart As SelectionPartControl = TryCast(Me.HostedPart, SelectionPartControl)
            If selPart IsNot Nothing Then
                height = CInt(450 * ZoomFactor)
                resulted = True
            Else
                If Me.HostedPart.Metadata IsNot Nothing AndAlso
                   Me.HostedPart.Metadata.Layout IsNot Nothing AndAlso
                   Me.HostedPart.Metadata.Layout.Height > 0 Then
                    height = CInt(Me.HostedPart.Metadata.Layout.Height)
                End If
            End If

        End If

        'Wenn kein benutzerdefinies, dann ausbstehende Settings von einer parallelen Instanz gleichschalten
        If Not resulted Then
            Dim xhtSpaceH = PresenterPropertyCache.Current.TryGetPartHeight(_partName, Me)
            If Not Double.IsNaN(xhtSpaceH) Then
                height = CInt(xhtSpaceH)
            End If
        End If

        Return height
    End Function

    ''' <summary>
    ''' Same chain as GetPartHeight with 650 and 600. With ZoomFactor 1.2 the default is 780 and a
    ''' selection part gets 720.
    ''' </summary>
    Public Overrides Function GetPartWidth() As Integer
        Dim width As Integer = CInt(650 * ZoomFactor)
        Dim resulted As Boolean = False

        If Me.HostedPart IsNot Nothing Then

            Dim selPart As SelectionPartControl = TryCast(Me.HostedPart, SelectionPartControl)
            If selPart IsNot Nothing Then
                width = CInt(600 * ZoomFactor)
                resulted = True
            Else
                If Me.HostedPart.Metadata IsNot Nothing AndAlso
                   Me.HostedPart.Metadata.Layout IsNot Nothing AndAlso
                   Me.HostedPart.Metadata.Layout.Width > 0 Then
                    width = CInt(Me.HostedPart.Metadata.Layout.Width)
                End If
            End If

        End If

        'Wenn kein benutzerdefinies, dann ausbstehende Settings von einer parallelen Instanz gleichschalten
        If Not resulted Then
            Dim xhtSpaceW = PresenterPropertyCache.Current.TryGetPartWidth(_partName, Me)
            If Not Double.IsNaN(xhtSpaceW) Then
                width = CInt(xhtSpaceW)
            End If
        End If

        Return width
    End Function

    ''' <summary>
    ''' The main part is asked first, then each sub part until one refuses. Only when all agree is
    ''' the main lightbox closed and True returned.
    ''' </summary>
    Public Overrides Function CanUserCloseForm() As Boolean
        Dim closePart As Boolean = True

        If HostedPart IsNot Nothing Then
            closePart = HostedPart.CanClosePart
        End If

        'Selbes für Subparts
        If closePart AndAlso Me.HostedSubParts IsNot Nothing Then
            For Each subPart As IPartControl In Me.HostedSubParts
                closePart = subPart.CanClosePart
                If Not closePart Then
                    Exit For
                End If
            Next
        End If

        If closePart Then
            If HostedPart IsNot Nothing Then
                HostedPart.CloseMainLightbox()
            End If
        End If

        Return closePart
    End Function

    ''' <summary>
    ''' Checks if the requested part is available for the licencing.
    ''' </summary>
    Private Sub CheckLicenseForPartType()
        ' Only data-edit parts are checked, against the DataEditor license option; other part
        ' types always pass. The exception is caught in Initialize and shown there.
        If (
            Not Renlarex.Licensing.OfficeLine.LicenseService.LicenseInfo.OptionAvailable(Renlarex.Licensing.OfficeLine.LicenseOptionsSystem.DataEditor) AndAlso
            _requestedPartType = AuskunftPartType.DataEditPart) Then

            Throw New Exception(My.Resources.InvalidSage100License)
        End If
    End Sub

    ''' <summary>
    ''' Initializes the root application parameteres.
    ''' </summary>
    ''' <param name="currentMandant"></param>
    ''' <param name="settings"></param>
    Private Sub SetApplicationProperties(ByVal currentMandant As Mandant,
                                         ByVal settings As ParameterBag,
                                         ByVal initializeUI As Boolean)

        ' Must run after _requestedPartType is set, since the application token below depends on
        ' it.
        Dim start As Long = HighResolutionTimer.Now

        If settings Is Nothing Then
            Throw New ArgumentNullException("settings")
        End If

        ' Throws for a missing bag and for an empty ApplicationId or ApplicationTitle. A zero
        ' ZoomFactor is written back as 1, so every later read sees a usable factor.
        SharedFunctions.ValidateParameterBag(settings, "ApplicationId", "ApplicationTitle", "AccountingYear", "ZoomFactor", "Zoomed", "ThemeID")

        If String.IsNullOrEmpty(settings.StringValues("ApplicationId")) Then
            Throw New ArgumentNullException("ApplicationId")
        End If

        If String.IsNullOrEmpty(settings.StringValues("ApplicationTitle")) Then
            Throw New ArgumentNullException("ApplicationTitle")
        End If

        If settings.DecimalValues("ZoomFactor") = 0D Then
            settings.DecimalValues("ZoomFactor") = 1
        End If

        ' The form handle is taken only when present and non-zero; a zero keeps any earlier value.
        If settings.ExistParameter("AccessFormHandle") Then
            If settings.IntegerValues("AccessFormHandle") <> 0 Then
                _accessFormHandle = settings.IntegerValues("AccessFormHandle")
            End If
        End If

        ' With initializeUI the zoom factor is taken from the bag and both theme font zooms are
        ' reset to 1. The maximised state starts from Zoomed, where -1 means maximised, and
        ' WasMaximized starts equal, so UpdateView sees no transition at start.
        If initializeUI Then
            ZoomFactor = CType(settings.DecimalValues("ZoomFactor"), Single)
            Global.Renlarex.Shared.Wpf.DragDock.Themes.Zoom.FontZoom = 1
            Global.Renlarex.Shared.ControlCenter.Theme.SilverGreen.Zoom.FontZoom = 1

            IsMaximized = (settings.ShortValues("Zoomed") = -1)
            WasMaximized = IsMaximized
        End If

        'Minimaler Tageswechsel.
        If Not settings.Keys.Contains("ApplicationDate") Then
            ' When the caller omitted ApplicationDate or AccountingYear, the host application is
            ' asked through CallApplicationFunction. The answer is stored only when it has the
            ' expected type, DateTime or Short.
            Dim date0 = CallApplicationFunction("gdtAppDate()", Nothing)
            If date0 IsNot Nothing And TypeOf date0 Is DateTime Then
                settings.StringValues("ApplicationDate") = CStr(date0)
            End If
        End If

        'Minimaler Jahreswechsel.
        If Not settings.Keys.Contains("AccountingYear") Then
            Dim year0 = CallApplicationFunction("gnManJahr()", Nothing)
            If year0 IsNot Nothing And TypeOf year0 Is Short Then
                settings.ShortValues("AccountingYear") = CShort(year0)
            End If
        End If

        ' Built from the completed bag, so the date and year filled in above are included.
        _appInfo = SharedFunctions.GetApplicationInfo(currentMandant, settings)

        'Kommt aktuell je nach oberfläche aus viewer/ccenter
        'setzt man kopintern (ausser Pivot der ja als Part selber geöffnet wird)
        If _requestedPartType <> AuskunftPartType.ControlCenterPart Then
            ' ControlCenterPart gives the token ControlCenter, ReportPart gives Report, and every
            ' other type gives Application.
            If _requestedPartType = AuskunftPartType.ReportPart Then
                _appInfo.Token = "Report"
            Else
                _appInfo.Token = "Application"
            End If
        Else
            _appInfo.Token = "ControlCenter"
        End If

        _runTimeCachingEnabled = GetUseRuntimeCaching(currentMandant)

        TraceLog.Logger().LogTime("ViewerPresenter_SetApplicationProperties",
                                  start, Function() String.Format("ViewerPresenter_SetApplicationProperties"))
    End Sub

    ''' <summary>
    ''' PartName wins over ReportName. With neither, an empty name is returned and later used as the
    ''' cache key.
    ''' </summary>
    Private Function GetPartName(ByVal bag As ParameterBag) As String

        Dim partName As String = String.Empty

        If bag.ExistParameter("PartName") Then
            partName = bag.StringValues("PartName")
        ElseIf bag.ExistParameter("ReportName") Then
            partName = bag.StringValues("ReportName")
        End If

        Return partName

    End Function

    ''' <summary>
    ''' Flattens the host's CustomParams into NamedParameters, one entry per key, storing the value
    ''' as a string and the source type in SystemType. Numbers and dates use the invariant culture,
    ''' so Decimal 1234.5 becomes "1234.5" whatever the user's locale. Without CustomParams the list
    ''' is empty, and a failure part-way is logged and returns the entries added so far.
    ''' </summary>
    Private Function GetMasterDetailParams(ByVal bag As ParameterBag) As NamedParameters

        Dim start As Long = HighResolutionTimer.Now

        Dim namedParams As New NamedParameters()

        Dim customParamsParameterBag As ParameterBag = GetCreepyCustomParamsInteropParameterBag(bag)

        If customParamsParameterBag IsNot Nothing Then

            Try

                Dim valueStr As String = String.Empty
                Dim typeValue As Type = GetType(String)

                For Each paramKey As String In customParamsParameterBag.Keys

                    Select Case customParamsParameterBag.GetParameterType(paramKey)

                        Case TypeCode.String
                            valueStr = customParamsParameterBag.StringValues(paramKey)
                            typeValue = customParamsParameterBag.StringValues(paramKey).GetType()

                        Case TypeCode.Int16
                            valueStr = customParamsParameterBag.ShortValues(paramKey).ToString(CultureInfo.InvariantCulture)
                            typeValue = customParamsParameterBag.ShortValues(paramKey).GetType()

                        Case TypeCode.Int32
                            valueStr = customParamsParameterBag.IntegerValues(paramKey).ToString(CultureInfo.InvariantCulture)
                            typeValue = customParamsParameterBag.IntegerValues(paramKey).GetType()

                        Case TypeCode.Decimal
                            valueStr = customParamsParameterBag.DecimalValues(paramKey).ToString(CultureInfo.InvariantCulture)
                            typeValue = customParamsParameterBag.DecimalValues(paramKey).GetType()

                        Case TypeCode.Object
                            ' Dates are formatted with the invariant culture; other objects use
                            ' their own ToString.
                            If TypeOf (customParamsParameterBag.ObjectValues(paramKey)) Is Date Then
                                Dim dateValue As Date = CDate(customParamsParameterBag.ObjectValues(paramKey))
                                valueStr = dateValue.ToString(CultureInfo.InvariantCulture)
                                typeValue = customParamsParameterBag.ObjectValues(paramKey).GetType()
                            ElseIf (customParamsParameterBag.ObjectValues(paramKey) IsNot Nothing) Then
                                valueStr = customParamsParameterBag.ObjectValues(paramKey).ToString()
                                typeValue = customParamsParameterBag.ObjectValues(paramKey).GetType()
                            End If

                        Case Else
                            valueStr = customParamsParameterBag.StringValues(paramKey)
                            typeValue = customParamsParameterBag.StringValues(paramKey).GetType()

                    End Select

                    namedParams.Add(New NamedParameter() With {
                            .Name = paramKey,
                            .SystemType = typeValue,
                            .Value = valueStr
                              })
                Next

            Catch ex As Exception
                TraceLog.Logger.LogError(ex)
            End Try

        End If

        TraceLog.Logger().LogTime("ViewerPresenter_GetMasterDetailParams", start, Function() String.Format("ViewerPresenter_GetMasterDetailParams"))

        Return namedParams

    End Function

    ''' <summary>
    ''' Looked up on the first CustomParams object and reused for all later ones, so every
    ''' CustomParams object must expose the same GetRealObject property.
    ''' </summary>
    Private Shared InteropGetRealObjectProperty As PropertyInfo

    ''' <summary>
    ''' The CustomParams entry holds a wrapper object. Its public GetRealObject property is read by
    ''' reflection and must yield a ParameterBag, otherwise DirectCast throws. Returns Nothing when
    ''' the entry is absent or Nothing.
    ''' </summary>
    Private Function GetCreepyCustomParamsInteropParameterBag(ByVal bag As ParameterBag) As ParameterBag
        If bag.ExistParameter("CustomParams") Then

            Dim customParams As Object = bag.ObjectValues("CustomParams")
            If customParams IsNot Nothing Then
                Dim realObjectProperty As PropertyInfo = InteropGetRealObjectProperty
                If realObjectProperty Is Nothing Then
                    realObjectProperty = customParams.GetType().GetProperty("GetRealObject", BindingFlags.Instance Or BindingFlags.Public)
                    InteropGetRealObjectProperty = realObjectProperty
                End If
                Return DirectCast(realObjectProperty.GetValue(customParams), ParameterBag)
            End If

        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Blocking wrapper around LoadMetadataAsync through TaskHelper.RunSync, with no cancellation.
    ''' </summary>
    Private Function LoadMetadata(ByVal partKey As String,
                                  ByVal configId As String,
                                  ByVal params As NamedParameters) As Part
        Return TaskHelper.RunSync(Function() LoadMetadataAsync(partKey, configId, params, CancellationToken.None))
    End Function

    Private Async Function LoadMetadataAsync(ByVal partKey As String,
                                             ByVal configId As String,
                                             ByVal params As NamedParameters,
                                             ByVal token As CancellationToken) As Task(Of Part)
        Dim start As Long = HighResolutionTimer.Now

        ' The real-time core connects once, on the first part read.
        Dim core = CoreFactory.GetCore()
        ' The core is initialised with the application info before the first read.
        If Not core.IsInitialized Then
            Await core.InitializeAsync(AppInfo).ConfigureAwait(False)
        End If

        ' ConfigureAwait(False) lets the rest run on any thread, so this method must not touch the
        ' UI.
        Dim partMetadata As Part = Await core.GetPartWithChildrenAsync(partKey, configId, params, AppInfo, token).ConfigureAwait(False)

        If partMetadata Is Nothing Then
            ' A part that cannot be read becomes an ArgumentException with the PartIsNotAccessable
            ' text. InitializeServerDoWorkAsync turns it into Oops, and the caller shows it as an
            ' error.
            Throw New ArgumentException(My.Resources.PartIsNotAccessable)
        End If

        TraceLog.Logger().LogTime("ViewerPresenter_LoadMetadata", start, Function() String.Format("ViewerPresenter_LoadMetadata"))

        Return partMetadata
    End Function

    ''' <summary>
    ''' Creates the hosted part for the metadata. A part that can ask to close, maximize, minimize
    ''' or resize its window is connected to the handlers that pass this on to the hosting form.
    ''' </summary>
    Private Sub CreatePartControl(ByVal partMetadata As Part)
        ' Only master-detail and data-edit controls can ask to close, maximise or minimise the
        ' form. Only selection controls can ask for a resize.
        HostedPart = New PartFactory(Me).CreatePartControl(partMetadata, False)

        Dim masterDetailPart = TryCast(HostedPart, PartControls.MasterDetail.MasterDetailPartControl)
        If masterDetailPart IsNot Nothing Then
            AddHandler masterDetailPart.ClosePartProgrammatically, AddressOf OnClosePartProgrammatically
            AddHandler masterDetailPart.MaximizePartProgrammatically, AddressOf OnMaximizePartProgrammatically
            AddHandler masterDetailPart.MinimizePartProgrammatically, AddressOf OnMinimizePartProgrammatically
        End If

        Dim dataEditPart = TryCast(HostedPart, PartControls.DataEdit.DataEditPartControl)
        If dataEditPart IsNot Nothing Then
            AddHandler dataEditPart.ClosePartProgrammatically, AddressOf OnClosePartProgrammatically
            AddHandler dataEditPart.MaximizePartProgrammatically, AddressOf OnMaximizePartProgrammatically
            AddHandler dataEditPart.MinimizePartProgrammatically, AddressOf OnMinimizePartProgrammatically
        End If

        Dim selectionPart = TryCast(HostedPart, SelectionPartControl)
        If selectionPart IsNot Nothing Then
            AddHandler selectionPart.ResizeHostWindow, AddressOf OnResizeHostWindow
        End If
    End Sub

    ''' <summary>
    ''' Parameters are assigned before Initialize so that initialisation sees them; the part is then
    ''' prepared and activated. Nothing happens when no part was created.
    ''' </summary>
    Private Sub SetupHostedPart(ByVal params As NamedParameters)
        Dim start As Long = HighResolutionTimer.Now

        If HostedPart IsNot Nothing Then
            HostedPart.Parameters = params
            HostedPart.Initialize()
            HostedPart.Prepare(True)
            HostedPart.Activate()
        End If

        TraceLog.Logger().LogTime("ViewerPresenter_SetupHostedPart", start, Function() String.Format("ViewerPresenter_SetupHostedPart"))
    End Sub

    Private Sub ShowHostedPart()
        Dim start As Long = HighResolutionTimer.Now

        ' The zoom factor is set before the part becomes the view's content. The hosted part must
        ' be a UIElement, otherwise DirectCast throws.
        If View IsNot Nothing AndAlso HostedPart IsNot Nothing Then
            View.ZoomFactor = ZoomFactor
            View.Content = DirectCast(HostedPart, UIElement)
        End If

        TraceLog.Logger().LogTime("ViewerPresenter_ShowHostedPart", start, Function() String.Format("ViewerPresenter_ShowHostedPart"))
    End Sub

    ''' <summary>
    ''' While not maximised, copies the view's current size into the part layout and into the shared
    ''' cache, so a maximised window never overwrites the normal size. Values are rounded to two
    ''' decimals first: a layout height of 300.004 and a view height of 300.0 both become 300, and
    ''' no change is flagged.
    ''' </summary>
    Private Sub UpdateControlSize()
        If (HostedPart IsNot Nothing AndAlso HostedPart.Metadata IsNot Nothing AndAlso HostedPart.Metadata.Layout IsNot Nothing) Then
            If (View IsNot Nothing) Then
                If (Not IsMaximized) Then
                    HostedPart.Metadata.Layout.Width = Mathematic.Round(HostedPart.Metadata.Layout.Width, 2)
                    HostedPart.Metadata.Layout.Height = Mathematic.Round(HostedPart.Metadata.Layout.Height, 2)

                    Dim width = Mathematic.Round(View.ActualWidth, 2)
                    Dim height = Mathematic.Round(View.ActualHeight, 2)

                    ' The layout properties are passed ByRef. VB copies a property into a
                    ' temporary and writes it back after the call, so the assignment inside
                    ' ChangePropertyValue reaches the layout. HasChanges is set when either value
                    ' differs.
                    If (ChangePropertyValue(Of Double)(HostedPart.Metadata.Layout.Height, height)) Then
                        HostedPart.Metadata.HasChanges = True
                    End If

                    If (ChangePropertyValue(Of Double)(HostedPart.Metadata.Layout.Width, width)) Then
                        HostedPart.Metadata.HasChanges = True
                    End If

                    'Um Größe zu Merken.
                    PresenterPropertyCache.Current.SetPartWidth(_partName, Me, width)
                    PresenterPropertyCache.Current.SetPartHeight(_partName, Me, height)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prueft ob sich der Wert geaendert hat und aktualisiert diesen wenn das noetig ist.
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="oldValue"></param>
    ''' <param name="newValue"></param>
    ''' <returns>true - wenn Wert aktualisiert wurde. sonst false.</returns>
    ''' <remarks></remarks>
    Private Function ChangePropertyValue(Of T)(ByRef oldValue As T, ByVal newValue As T) As Boolean
        ' For value types such as Double the Nothing checks are always false, so only Equals
        ' decides. Returns True only when the value was replaced.
        If oldValue Is Nothing OrElse newValue Is Nothing Then Return False

        Dim result As Boolean = False

        If Not oldValue.Equals(newValue) Then
            oldValue = newValue
            result = True
        End If

        Return result
    End Function

    ''' <summary>
    ''' Returns True only for names starting with the literal prefix prototype:. Other non-empty
    ''' names give False, and empty names give False too, the Boolean default.
    ''' </summary>
    Private Function CHECK_____STAMMDATEN_____PROTOTYP_____1(ByVal name As String) As Boolean

        If Not String.IsNullOrEmpty(name) Then
            If name.StartsWith("prototype:") Then
                Return True
            Else
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Strips the first ten characters, the length of prototype:. Empty names give an empty string,
    ''' and other names shorter than ten characters make Substring throw.
    ''' </summary>
    Private Function STAMMDATEN_____PROTOTYP_____1(ByVal name As String) As String

        If String.IsNullOrEmpty(name) Then
            Return String.Empty
        End If

        'Prefix entfernen 'prototype:'
        Dim hint As String = name.Substring(10)

        Return name.Substring(10)

    End Function

    ''' <summary>
    ''' These four handlers forward part requests to the hosting form: close, resize through
    ''' property changes, maximise and minimise.
    ''' </summary>
    Private Sub OnClosePartProgrammatically(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseFormClose()
    End Sub

    Private Sub OnResizeHostWindow(ByVal sender As Object, ByVal e As System.EventArgs)
        RaisePropertiesChanged()
    End Sub

    Private Sub OnMaximizePartProgrammatically(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseFormMaximize()
    End Sub

    Private Sub OnMinimizePartProgrammatically(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseFormMinimize()
    End Sub

    ''' <summary>
    ''' Needs the view to exist.
    ''' </summary>
    Public Overrides Sub ShowWindowsNotification(ByVal text As String)
        View.ShowWindowsNotification(text)
    End Sub

    ''' <summary>
    ''' Deduplicates the paper-bin choices returned by the report selection dialog, then adds every
    ''' report parameter the dialog did not return. For example, $PaperBin2Printer and
    ''' $PaperBin3Printer both "P1" with $PaperBin2 and $PaperBin3 both "Tray1" clear bin 3. If
    ''' $StandardPrinter is also "P1" and $PaperBin1 is "Tray1", bin 2 is cleared too.
    ''' </summary>
    Private Sub ReportSelectionPartHandleParameters(ByVal repPart As ReportPart, ByVal parameters As NamedParameters)
        If (parameters IsNot Nothing) Then
            Dim handleStandardBin = False
            ' Handle parameters
            ' Removing unnecessary options already set by check Duplicates option
            Dim standardPrinter As NamedParameter = parameters.TryGetItem(StandardPrinterName)
            Dim pb2Printer As NamedParameter = parameters.TryGetItem(PaperBin2PrinterName)
            Dim pb3Printer As NamedParameter = parameters.TryGetItem(PaperBin3PrinterName)

            Dim standartBin As NamedParameter = parameters.TryGetItem(PaperBin1Name)
            Dim pb2 As NamedParameter = parameters.TryGetItem(PaperBin2Name)
            Dim pb3 As NamedParameter = parameters.TryGetItem(PaperBin3Name)


            ' When all four bin-2 and bin-3 entries exist but differ, the check against the
            ' standard printer is skipped. When any of them is missing, only that check runs.
            If (pb2Printer IsNot Nothing AndAlso pb3Printer IsNot Nothing AndAlso
                pb2 IsNot Nothing AndAlso
                pb3 IsNot Nothing) Then

                ' - if pb2Printer same as pb3Printer, then pb3 = null, and pb3Printer = null (not need print in third )
                ' - if pb2 same as pb3, then pb3 = null, and pb3Printer = null (not need print in third bin)
                If pb2Printer.Value = pb3Printer.Value Then
                    If (pb2.Value = pb3.Value) Then
                        pb3Printer.Value = String.Empty
                        pb3.Value = String.Empty

                        handleStandardBin = True
                    End If
                End If
            Else
                handleStandardBin = True
            End If

            If (handleStandardBin) Then

                ' - if standartPrinter same pb2Printer than pb2Printer = null and pb2 = null
                If (standardPrinter IsNot Nothing AndAlso
                    pb2Printer IsNot Nothing AndAlso
                    standartBin IsNot Nothing AndAlso
                    pb2 IsNot Nothing) Then

                    If (standardPrinter.Value = pb2Printer.Value) Then
                        If (standartBin.Value = pb2.Value) Then
                            pb2Printer.Value = String.Empty
                            pb2.Value = String.Empty
                        End If
                    End If

                End If

            End If

            ' Values from the dialog win: a report parameter is added only when no entry with its
            ' name exists yet.
            If (repPart IsNot Nothing AndAlso repPart.NamedParameters IsNot Nothing) Then
                For Each param As NamedParameter In repPart.NamedParameters
                    If (parameters.TryGetItem(param.Name) Is Nothing) Then
                        parameters.Add(param)
                    End If

                Next
            End If

        End If
    End Sub

    ''' <summary>
    ''' End of the print path: the handler detaches, removes the wait graphic and closes the form.
    ''' </summary>
    Private Sub OnReportPrintFinished(ByVal sender As Object, e As EventArgs)
        RemoveHandler DirectCast(HostedPart, ReportPartControl).ReportPrintFinished, AddressOf OnReportPrintFinished

        EndWait()
        RaiseFormClose()
    End Sub

    ''' <summary>
    ''' Deutet die interne Auskunftsliste ein Reportpart an, so ist der Preview-Button definiert
    ''' und nur so kann die Zweiteilung vom GenericRep-Part, also unterscheidung vom Drucken und Anzeigen des Reportes
    ''' erreicht werden.
    ''' </summary>
    Private Function IsReportPrintCommand(ByVal parameters As NamedParameters) As Boolean

        ' True only for report parts whose $Preview entry exists and is not -1. For example,
        ' $Preview 0 counts as a print, while -1 or a missing entry does not. GetItemEx is used
        ' only after TryGetItem has found the entry.
        Dim result As Boolean

        Dim isReport = _requestedPartType = AuskunftPartType.ReportPart
        result = False

        If isReport AndAlso parameters.TryGetItem(PreviewName) IsNot Nothing Then
            result = True
            If (CInt(parameters.GetItemEx(PreviewName).Value) = -1) Then
                result = False
            End If
        End If

        Return result
    End Function

#Region "AddNamedParameter"
    ''' <summary>
    ''' Adds the parameter only when the name is absent; an existing value is kept.
    ''' </summary>
    Private Shared Sub AddNamedParameter(ByVal parameters As NamedParameters, ByVal name As String, ByVal value As String, ByVal dataType As DataTypeSimple)
        Dim namedPar As NamedParameter = parameters.TryGetItem(name)
        If namedPar Is Nothing Then
            namedPar = New NamedParameter
            With namedPar
                .Name = name
                .Value = value
                .DataType = dataType
            End With
            parameters.Add(namedPar)
        End If
    End Sub

    ''' <summary>
    ''' Creates the entry when missing and always overwrites its value and data type.
    ''' </summary>
    Private Shared Sub SetNamedParameter(ByVal parameters As NamedParameters, ByVal name As String, ByVal value As String, ByVal dataType As DataTypeSimple)
        Dim namedPar As NamedParameter = parameters.TryGetItem(name)
        If namedPar Is Nothing Then
            namedPar = New NamedParameter
            With namedPar
                .Name = name
            End With
            parameters.Add(namedPar)
        End If
        namedPar.Value = value
        namedPar.DataType = dataType
    End Sub
#End Region


    ''' <summary>
    ''' Tells if the viewer should use runtime caching
    ''' method is enabled.
    ''' </summary>
    ''' <returns>True if enabled, otherwise false</returns>
    Private Function GetUseRuntimeCaching(ByVal mandantIn As Mandant) As Boolean
        ' Values 2 and 3 switch caching on and 0 switches it off. Any other value, including the
        ' default 1 used when the option is absent or unreadable, defers to the all-users
        ' UseRuntimeDialogCaching property of the given mandant.
        Select Case _runtimeCachingOptionKey.Value
            Case 0
                TraceLog.Logger.WithFuncCtx().LogInformation("RuntimeCaching is 0. Caching disabled.")
                Return False
            Case 2
                TraceLog.Logger.WithFuncCtx().LogInformation("RuntimeCaching is 2. Caching is enabled for Parts, that have set EnableRuntimeCaching.")
                Return True
            Case 3
                TraceLog.Logger.WithFuncCtx().LogInformation("RuntimeCaching is 3. Caching is always enabled.")
                Return True
            Case Else
                'RuntimeCaching HKLM Options is default.
                Return mandantIn.PropertyManager.PropertiesAllUsers.UseRuntimeDialogCaching
        End Select
    End Function

    ''' <summary>
    ''' Read once per process on first use and shared by all presenters, so a changed option takes
    ''' effect only in a new process.
    ''' </summary>
    Private Shared ReadOnly _runtimeCachingOptionKey As New System.Lazy(Of Integer)(
        Function() GetOption("RuntimeCachingOption", 1))

    ''' <summary>
    ''' Reads the value from a machine-wide registry key. A missing key gives the default, and any
    ''' failure is logged as a warning and also gives the default, including a value that CInt
    ''' cannot convert.
    ''' </summary>
    Private Shared Function GetOption(ByVal key As String, ByVal defaultVal As Integer) As Integer
        Try
            Using myHKey As RegistryKey = Registry.LocalMachine.OpenSubKey(
                "Software\\Sage\\Office Line\\MetadataOptions")
                If myHKey Is Nothing Then
                    Return defaultVal
                End If
                Return CInt(myHKey.GetValue(key, defaultVal))
            End Using
        Catch ex As Exception
            TraceLog.Logger.LogWarning("Failed get option '{0}': {1}", key, ex)
            Return defaultVal
        End Try
    End Function

#Region "BlockUserInput"

    ''' <summary>
    ''' Called from the View setter after the new view is stored. The absorb flag is set only while
    ''' UserInputIsBlocked is True.
    ''' </summary>
    Protected Overrides Sub ApplyBlockUserInput()

        If _toolView IsNot Nothing Then
            If UserInputIsBlocked Then
                AbsorbUserInputBehavior.SetAbsorbInput(_toolView, True)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Always clears the absorb flag on the current view, whatever the block state.
    ''' </summary>
    Protected Overrides Sub RemoveBlockUserInput()
        If _toolView IsNot Nothing Then
            AbsorbUserInputBehavior.SetAbsorbInput(_toolView, False)
        End If
    End Sub

#End Region

End Class
