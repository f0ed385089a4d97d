' Hosts a report inside a Control Center part. The constructor creates a single
' ReportViewerViewModel and subscribes to its close, error, preview, view-complete,
' print-complete, e-mail and DMS events. Release removes those subscriptions and disposes the view
' model unless a print was queued. OpenReport and PrintReport read connection details from the
' host through GetConnectionInfos and pass them to that view model, or PrintReport hands the view
' model to PrintQueue when the remote registry flag allows it. Viewer events are re-raised as this
' control's own events. Print completion, errors, e-mail and DMS sends also call the report
' application function with the report's parameters.
Imports Renlarex.Core.Diagnostics
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.ControlCenter.Controller.Shared

Namespace PartControls.Report

    Public Class ReportPartControl
        Inherits PartControlBase

#Region "Fields"

        ''' <summary>
        ''' Created in the constructor and used directly by OpenReport, PrintReport and
        ''' ActivateClientProcess. When no print is queued, Release disposes it and sets it to
        ''' Nothing, so none of those methods may be called after Release.
        ''' </summary>
        Private _reportViewerViewModel As ReportViewerControl.ReportViewerViewModel
        ''' <summary>
        ''' Set to True once PrintReport passes the view model to PrintQueue, which makes Release
        ''' skip disposing it. OpenReport and a direct print reset it to False, so a later Release
        ''' disposes the view model again.
        ''' </summary>
        Private _isQueued As Boolean
        ''' <summary>
        ''' Taken from the metadata's KeyValue. OpenReport always opens this name, while PrintReport
        ''' prints whatever name its caller supplies.
        ''' </summary>
        Private ReadOnly _reportName As String

        Private ReadOnly _applicationFunctionManager As ApplicationFunctionManager = Nothing
#End Region 'Fields

#Region "Events"

        Public Event ReportPreviewAvailable As ReportPreviewAvailableHandler
        Public Event ReportViewLoaded As ReportViewLoadedHandler
        Public Event ReportPrintFinished As ReportPrintFinishedHandler
        Public Event ReportError As ReportErrorHandler
        Public Event ReportClose As ReportCloseHandler

#End Region 'Events

#Region "Constructors"

        ''' <summary>
        ''' Each AddHandler here has a matching RemoveHandler in Release. A new viewer event
        ''' subscription needs its removal added there too, because the view model's delegate list
        ''' otherwise keeps this control reachable after Release.
        ''' </summary>
        Public Sub New(ByVal host As IHost, ByVal metadata As RealTimeData.Common.ReportPart, ByVal isPreview As Boolean)
            MyBase.New(host, metadata, isPreview)
            Dim t As Long = HighResolutionTimer.Now()

            _reportName = metadata.KeyValue
            _applicationFunctionManager = New ApplicationFunctionManager(host)
            _reportViewerViewModel = New ReportViewerControl.ReportViewerViewModel()

            AddHandler Me.KeyDown, AddressOf OnKeyboardKeyDown

            AddHandler _reportViewerViewModel.OnClose, AddressOf OnClose
            AddHandler _reportViewerViewModel.OnError, AddressOf OnError
            AddHandler _reportViewerViewModel.OnPreviewAvailable, AddressOf OnPreviewAvailable
            AddHandler _reportViewerViewModel.OnViewComplete, AddressOf OnViewComplete
            AddHandler _reportViewerViewModel.OnPrintComplete, AddressOf OnPrintComplete
            AddHandler _reportViewerViewModel.OnSendEmail, AddressOf OnSendEmail
            AddHandler _reportViewerViewModel.OnSendDms, AddressOf OnSendDms
            TraceLog.Logger.LogTime("ReportPartControl_Ctor", t, Function() String.Format(Globalization.CultureInfo.InvariantCulture, "ReportPartControl_Ctor "))
        End Sub

#End Region 'Constructors

#Region "Methods"
        ''' <summary>
        ''' Removes every handler before disposing, so nothing the view model raises during disposal
        ''' reaches this control. The trace entry is logged after the base release.
        ''' </summary>
        Public Overrides Sub Release()
            Dim t As Long = HighResolutionTimer.Now()
            RemoveHandler Me.KeyDown, AddressOf OnKeyboardKeyDown

            RemoveHandler _reportViewerViewModel.OnClose, AddressOf OnClose
            RemoveHandler _reportViewerViewModel.OnError, AddressOf OnError
            RemoveHandler _reportViewerViewModel.OnPreviewAvailable, AddressOf OnPreviewAvailable
            RemoveHandler _reportViewerViewModel.OnViewComplete, AddressOf OnViewComplete
            RemoveHandler _reportViewerViewModel.OnPrintComplete, AddressOf OnPrintComplete
            RemoveHandler _reportViewerViewModel.OnSendEmail, AddressOf OnSendEmail
            RemoveHandler _reportViewerViewModel.OnSendDms, AddressOf OnSendDms
            ' When a print was queued, the same view model instance was given to PrintQueue, so
            ' here it is neither disposed nor cleared.
            If (_isQueued = False) Then
                _reportViewerViewModel.Dispose()
                _reportViewerViewModel = Nothing
            End If
            MyBase.Release()
            TraceLog.Logger.LogTime("ReportPartControl_Dtor", t, Function() String.Format(Globalization.CultureInfo.InvariantCulture, "ReportPartControl_Dtor "))
        End Sub

        ''' <summary>
        ''' Only F1 is acted on; it opens the help topic "frmSysReport" through the host. The event
        ''' is not marked handled, so the key keeps routing either way.
        ''' </summary>
        Private Sub OnKeyboardKeyDown(sender As Object, e As Windows.Input.KeyEventArgs)
            If e.Key = Windows.Input.Key.F1 Then
                Host.ShowHelp("frmSysReport")
            End If
        End Sub

#End Region 'Methods

#Region "Properties"

        Public ReadOnly Property MyMetadata() As Renlarex.Shared.RealTimeData.Common.ReportPart
            Get
                ' DirectCast throws InvalidCastException if the base metadata is not a ReportPart.
                ' The constructor passes a ReportPart to the base, so metadata set there casts
                ' successfully.
                Return DirectCast(Me.Metadata, RealTimeData.Common.ReportPart)
            End Get
        End Property

#End Region 'Properties

#Region "Methods"

        ''' <summary>
        ''' Each raise helper passes Me as the sender; RaiseEvent does nothing when an event has no
        ''' subscribers.
        ''' </summary>
        Protected Sub RaiseReportPrintFinished()
            RaiseEvent ReportPrintFinished(Me, New System.EventArgs())
        End Sub

        Protected Sub RaiseReportViewLoaded()
            RaiseEvent ReportViewLoaded(Me, New EventArgs())
        End Sub

        Protected Sub RaiseReportPreviewAvailable()
            RaiseEvent ReportPreviewAvailable(Me, New EventArgs())
        End Sub

        Protected Sub RaiseReportClose()
            RaiseEvent ReportClose(Me, New EventArgs())
        End Sub

        Protected Sub RaiseReportError(ex As Exception)
            RaiseEvent ReportError(Me, New ReportErrorEventArgs() With {.Ex = ex})
        End Sub

        ''' <summary>
        ''' Returns the metadata's own named-parameter collection, the same collection OpenReport
        ''' sends to the viewer.
        ''' </summary>
        Public Overrides Function GetMasterDetailParameters() As Renlarex.Shared.RealTimeData.Common.NamedParameters
            Return MyBase.Metadata.NamedParameters
        End Function

        Protected Overrides Function GetKeyFields() As System.Collections.Generic.List(Of Renlarex.Shared.RealTimeData.Common.FieldElement)
            ' Returns Nothing, so this part offers the base class no key fields.
            Return Nothing
        End Function

        ''' <summary>
        ''' Drops any existing content first, then wraps building a fresh view and view model
        ''' between NotifyAsyncLoading and NotifyAsyncLoadCompleted. Both notifications happen
        ''' within this one synchronous call, and the parameter is not read.
        ''' </summary>
        Protected Overrides Sub InitializeView(ByVal parameter As Object)
            Dim t As Long = HighResolutionTimer.Now()

            If Me.Content IsNot Nothing Then
                Me.Content = Nothing
            End If
            NotifyAsyncLoading()

            Dim view As New View.ReportPartView(Me)
            view.ViewModel = New View.ReportPartViewModel()
            Me.Content = view

            NotifyAsyncLoadCompleted()
            TraceLog.Logger.LogTime("ReportPartControl_InitializeView", t, Function() String.Format(Globalization.CultureInfo.InvariantCulture, "ReportPartControl_InitializeView "))
        End Sub

        Protected Overrides Function LoadData(workerIn As WorkerIn, ByRef cancellationToken As System.Threading.CancellationToken, progress As System.IProgress(Of PartControlProgress)) As Object
            Return Nothing
        End Function

        Public Overrides Sub OpenProperties()
        End Sub

        Protected Overrides Sub PrepareForSaving()
        End Sub

        ''' <summary>
        ''' Builds the view only when a "$Preview" parameter exists and CInt turns its value into
        ''' -1. Because VB converts Boolean True to -1, a True value qualifies, while values such as
        ''' 0 or 1, or a missing parameter, leave the view unbuilt. A value CInt cannot convert
        ''' throws out of this method.
        ''' </summary>
        Public Overrides Sub Prepare(Optional ByVal ignoreHighResourcesFlag As Boolean = False)
            Dim pPreviewParameter As Renlarex.Shared.RealTimeData.Common.NamedParameter =
                        MyMetadata.NamedParameters.TryGetItem("$Preview")
            If pPreviewParameter IsNot Nothing Then
                If CInt(pPreviewParameter.Value) = -1 Then
                    InitializeView(Nothing)
                End If
            End If
        End Sub

        Protected Overrides Function UpdateViewAsync(withData As Boolean, ByVal cancellationToken As Threading.CancellationToken, Optional ByVal ignoreHighResourcesFlag As Boolean = False, Optional ByVal deleteFilters As Boolean = False) As System.Threading.Tasks.Task
            Return Core.SystemUtilities.TaskUtils.Empty()
        End Function

        ''' <summary>
        ''' Resets _isQueued so a later Release disposes the view model again. It then opens
        ''' _reportName with the host's connection details, the user's culture and the metadata's
        ''' named parameters.
        ''' </summary>
        Public Sub OpenReport()
            _isQueued = False
            Dim endpoint As String = ""
            Dim user As String = ""
            Dim pwd As System.Security.SecureString = Nothing
            Dim appID As String = ""
            Dim reportCulture As String = ""
            GetConnectionInfos(endpoint, user, pwd, appID, reportCulture)

            _reportViewerViewModel.OpenReport(
                RealTimeData.Common.ReportingApplicationEnum.ControlCenterReports, endpoint, user,
                pwd, appID, True, _reportName, MyMetadata.NamedParameters,
                reportCulture, False, True, String.Empty)
        End Sub

        ''' <summary>
        ''' When "reportCulture" is missing, this adds one holding the user's culture to the
        ''' caller's own collection, so the caller sees that item afterwards and a second call finds
        ''' it already present. ReportPrintFinished is raised as soon as the print has been handed
        ''' off (queued or started), not when the viewer reports completion; completion arrives
        ''' later through OnPrintComplete.
        ''' </summary>
        Public Sub PrintReport(ByVal reportName As String, ByVal namedParameters As Renlarex.Shared.RealTimeData.Common.NamedParameters)
            Dim reportCultureParamter = namedParameters.TryGetItem("reportCulture")

            If (reportCultureParamter Is Nothing) Then
                reportCultureParamter =
                    New RealTimeData.Common.NamedParameter() With
                    {.DataType = RealTimeData.Common.Enumerations.DataTypeSimple.String, .Value = RealTimeData.Common.Utilities.Formatting.GetUserCulture(), .Name = "reportCulture"}
                namedParameters.Add(reportCultureParamter)
            End If

            ' The queue receives the view model itself along with Host, the name and the
            ' parameters. _isQueued then stops Release from disposing that view model.
            If UsePrintQueue() Then
                _isQueued = True
                PrintQueue.Current.Enqueue(_reportViewerViewModel, Host, reportName, namedParameters)
            Else
                _isQueued = False
                Dim user As String = ""
                Dim reportCulture As String = ""
                Dim pwd As System.Security.SecureString = Nothing
                Dim appID As String = ""
                Dim endpoint As String = ""
                GetConnectionInfos(user, reportCulture, pwd, appID, endpoint)

                _reportViewerViewModel.PrintReport(
                    user, reportCulture, pwd, appID, reportName, namedParameters,
                    endpoint, False, Nothing, String.Empty)
            End If

            RaiseReportPrintFinished()
        End Sub

        Public Sub ActivateClientProcess()
            _reportViewerViewModel.ActivateClientProcess()
        End Sub

        ''' <summary>
        ''' Forwards the event only when the sender is a ReportViewerViewModel. Any exception thrown
        ''' by a ReportViewLoaded subscriber is logged rather than passed back to the viewer.
        ''' </summary>
        Private Sub OnViewComplete(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                Dim viewModel As ReportViewerControl.ReportViewerViewModel = TryCast(sender, ReportViewerControl.ReportViewerViewModel)
                If viewModel Is Nothing Then
                    Return
                End If
                RaiseReportViewLoaded()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex, "OnViewComplete")
            End Try
        End Sub

        ''' <summary>
        ''' Same sender check and logging as OnViewComplete, re-raised as ReportPreviewAvailable.
        ''' </summary>
        Private Sub OnPreviewAvailable(ByVal sender As Object, ByVal e As System.EventArgs)
            Try
                Dim viewModel As ReportViewerControl.ReportViewerViewModel = TryCast(sender, ReportViewerControl.ReportViewerViewModel)
                If viewModel Is Nothing Then
                    Return
                End If
                RaiseReportPreviewAvailable()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex, "OnPreviewAvailable")
            End Try
        End Sub

        ''' <summary>
        ''' The print, error, e-mail and DMS handlers build their parameters the same way: they take
        ''' the result of CopyReportEventParameters on the viewer's parameters and call
        ''' SetReportEventParameters. They differ only in which Boolean is True; here only the last
        ''' one.
        ''' </summary>
        Private Sub OnPrintComplete(ByVal sender As Object, ByVal e As EventArgs)
            Try
                Dim viewModel As ReportViewerControl.ReportViewerViewModel = TryCast(sender, ReportViewerControl.ReportViewerViewModel)
                If viewModel Is Nothing Then
                    Return
                End If

                Dim parameters As RealTimeData.Common.NamedParameters = PartHelper.CopyReportEventParameters(viewModel.ReportNamedParameters)
                PartHelper.SetReportEventParameters(parameters, False, String.Empty, False, String.Empty, False, True)
                _applicationFunctionManager.CallApplicationFunction(PartHelper.GetReportParameterFunctionName(), parameters)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex, "OnPrintComplete")
            End Try
        End Sub

        ''' <summary>
        ''' Raises ReportClose without checking the sender; any exception from a subscriber is
        ''' logged.
        ''' </summary>
        Private Sub OnClose(ByVal sender As Object, ByVal e As EventArgs)
            Try
                RaiseReportClose()
            Catch ex As Exception
                TraceLog.Logger.LogError(ex, "OnClose")
            End Try
        End Sub

        ''' <summary>
        ''' ReportError is raised before the sender check, so subscribers hear of the error even
        ''' when the sender is not a ReportViewerViewModel. The application function is called only
        ''' when it is one, with the first Boolean True and the exception's message.
        ''' </summary>
        Private Sub OnError(ByVal sender As Object, ByVal e As RealTimeData.Common.EventArgs(Of Exception))
            Try
                RaiseReportError(e.Value)

                Dim viewModel As ReportViewerControl.ReportViewerViewModel = TryCast(sender, ReportViewerControl.ReportViewerViewModel)
                If viewModel Is Nothing Then
                    Return
                End If

                Dim parameters As RealTimeData.Common.NamedParameters = PartHelper.CopyReportEventParameters(viewModel.ReportNamedParameters)
                PartHelper.SetReportEventParameters(parameters, True, e.Value.Message, False, String.Empty, False, False)
                _applicationFunctionManager.CallApplicationFunction(PartHelper.GetReportParameterFunctionName(), parameters)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex, "OnError")
            End Try
        End Sub

        ''' <summary>
        ''' The event's string value is passed along with the fourth argument set to True.
        ''' </summary>
        Private Sub OnSendEmail(ByVal sender As Object, ByVal e As RealTimeData.Common.EventArgs(Of String))
            Try
                Dim viewModel As ReportViewerControl.ReportViewerViewModel = TryCast(sender, ReportViewerControl.ReportViewerViewModel)
                If viewModel Is Nothing Then
                    Return
                End If

                Dim parameters As RealTimeData.Common.NamedParameters = PartHelper.CopyReportEventParameters(viewModel.ReportNamedParameters)
                PartHelper.SetReportEventParameters(parameters, False, String.Empty, True, e.Value, False, False)
                _applicationFunctionManager.CallApplicationFunction(PartHelper.GetReportParameterFunctionName(), parameters)
            Catch ex As Exception
                TraceLog.Logger.LogError(ex, "OnSendEmail")
            End Try
        End Sub

        ''' <summary>
        ''' Builds the parameters with the sixth argument True and writes the function's answer back
        ''' into e.Value, so the viewer can read it once the handler returns.
        ''' </summary>
        Private Sub OnSendDms(ByVal sender As Object, ByVal e As RealTimeData.Common.EventArgs(Of Boolean))
            Try
                Dim viewModel As ReportViewerControl.ReportViewerViewModel = TryCast(sender, ReportViewerControl.ReportViewerViewModel)
                If viewModel Is Nothing Then
                    Return
                End If

                Dim parameters As RealTimeData.Common.NamedParameters = PartHelper.CopyReportEventParameters(viewModel.ReportNamedParameters)
                PartHelper.SetReportEventParameters(parameters, False, String.Empty, False, String.Empty, True, False)
                Dim result As Object = _applicationFunctionManager.CallApplicationFunction(PartHelper.GetReportParameterFunctionName(), parameters)
                Try
                    ' e.Value becomes True when the result converts to 0; Nothing also converts to
                    ' 0 and gives True. Any other Short, such as 1 or -1, gives False. A result
                    ' CShort cannot convert, for example 40000 (beyond Short's range) or a
                    ' non-numeric string, throws and falls back to True.
                    e.Value = CShort(result) = 0
                Catch
                    e.Value = True
                End Try
            Catch ex As Exception
                ' If the function call itself throws, e.Value keeps whatever the viewer put in it
                ' and only the error is logged.
                TraceLog.Logger.LogError(ex, "OnSendDms")
            End Try
        End Sub

        ''' <summary>
        ''' Reads Host.AppInfo on every call, so a change of server, database or credential is
        ''' picked up by the next open or print.
        ''' </summary>
        Private Sub GetConnectionInfos(ByRef endpoint As String, ByRef user As String,
                                       ByRef password As System.Security.SecureString, ByRef applicationId As String,
                                       ByRef reportLanguage As String)
            Dim t As Long = HighResolutionTimer.Now()

            ' Joins the server endpoint, a fixed path, the database name and the id after a
            ' semicolon. For example, endpoint E, database D and id 7 give
            ' "E/ol/ControlCenterData/D;7".
            endpoint = Host.AppInfo.ServerInfo.Endpoint & "/ol/ControlCenterData/" & Host.AppInfo.DatabaseName & ";" & Host.AppInfo.MandantId
            user = Host.AppInfo.ServerInfo.Credential.Name
            password = Host.AppInfo.ServerInfo.Credential.Password
            applicationId = Host.AppInfo.ApplicationId
            reportLanguage = RealTimeData.Common.Utilities.Formatting.GetUserCulture()

            TraceLog.Logger.LogTime("ReportPartControl_GetConnectionInfos", t, Function() String.Format(Globalization.CultureInfo.InvariantCulture, "ReportPartControl_GetConnectionInfos "))
        End Sub
        ''' <summary>
        ''' Reads the integer "UsePrintQueue" under "SData" from the remote registry, defaulting to
        ''' 1 when absent. Any value other than 0 selects the queue: 0 prints directly, while 1, 2
        ''' or a missing entry queue.
        ''' </summary>
        Private Shared Function UsePrintQueue() As Boolean
            Dim result As Boolean
            result = Not (RealTimeData.Common.ApplicationContextProvider.RemoteRegistry.QueryValueInt32("SData", "UsePrintQueue", 1) = 0)
            Return result
        End Function

#End Region 'Methods

#Region "Delegates"

        Public Delegate Sub ReportCloseHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub ReportErrorHandler(ByVal sender As Object, ByVal e As ReportErrorEventArgs)
        Public Delegate Sub ReportPreviewAvailableHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub ReportPrintFinishedHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub ReportViewLoadedHandler(ByVal sender As Object, ByVal e As EventArgs)

#End Region 'Delegates

    End Class

    ''' <summary>
    ''' Carries the exception from the viewer's OnError to ReportError subscribers in Ex.
    ''' </summary>
    Public Class ReportErrorEventArgs
        Inherits EventArgs

#Region "Properties"

        Public Property Ex As Exception

#End Region 'Properties

    End Class

End Namespace
