' Runs report print jobs through two shared queues. A waiting queue holds new jobs, and an active
' queue holds jobs that have started, up to MaxParallelRequests of them. Enqueue records the host
' the first time, attaches the event handlers and queues the job; SwapQueue then moves jobs into
' the active queue and starts printing them. Events from each report viewmodel call application
' functions and then Dequeue. Dequeue clears finished jobs from the head of the active queue. When
' both queues are empty, it notifies the application and releases the host, which LockObject
' guards together with the function manager.
Imports System.Collections.Generic
Imports System.Threading
Imports System.Collections.Concurrent
Imports Renlarex.Core.Logging
Imports Renlarex.Shared.ReportViewerControl
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.ControlCenter.SDataClient.Shared.ExtensionMethods.Common

Namespace [Shared]
Public Class PrintQueue
    ''' <summary>
    ''' Prefix for the log source, so a failure in Enqueue is logged under "PrintQueue.Enqueue".
    ''' </summary>
    Const ClassName As String = "PrintQueue"

    ''' <summary>
    ''' Created lazily by Current; the instance constructor is also what first creates the shared
    ''' queues.
    ''' </summary>
    Private Shared _current As PrintQueue

    ''' <summary>
    ''' Jobs that have been started, kept in start order; GetNext only ever inspects the head of
    ''' this queue.
    ''' </summary>
    Private Shared _outQueue As ConcurrentQueue(Of ReportViewerViewModel)
    ''' <summary>
    ''' Jobs waiting for a free slot in the active queue.
    ''' </summary>
    Private Shared _inQueue As ConcurrentQueue(Of ReportViewerViewModel)
    ''' <summary>
    ''' Taken from the first Enqueue while none is held and cleared by Dequeue once both queues are
    ''' empty, so the next Enqueue adopts a fresh hostReference.
    ''' </summary>
    Private Shared _host As IHost

    Private Shared _applicationFunctionManager As ApplicationFunctionManager = Nothing
    Private Shared ReadOnly LockObject As New Object

    ''' <summary>
    ''' Jobs marked by OnError or a canceled DMS send; GetNext disposes them once they reach the
    ''' head of the active queue.
    ''' </summary>
    Private Shared _ignoreItems As List(Of ReportViewerViewModel)

    ''' <summary>
    ''' Zero means not read yet; see MaxParallelRequests.
    ''' </summary>
    Private Shared _maxParallelRequests As Integer

#Region "public api"
    ''' <summary>
    ''' The queues are shared, but they are only created here, so the shared helpers check for
    ''' Nothing until Current has been used.
    ''' </summary>
    Private Sub New()
        _inQueue = New ConcurrentQueue(Of ReportViewerViewModel)()
        _outQueue = New ConcurrentQueue(Of ReportViewerViewModel)()
        _ignoreItems = New List(Of ReportViewerViewModel)
    End Sub

    Public Shared ReadOnly Property Current As PrintQueue
        Get
            If _current Is Nothing Then
                _current = New PrintQueue()
            End If
            Return _current
        End Get
    End Property

    Public Shared ReadOnly Property Host As IHost
        Get
            Return _host
        End Get
    End Property

    Public Sub ReleaseHost()
    End Sub

    ''' <summary>
    ''' A Nothing vm is replaced by a new viewmodel. A hostReference passed while a host is already
    ''' held is ignored.
    ''' </summary>
    Public Sub Enqueue(vm As ReportViewerViewModel, hostReference As IHost, reportName As String, namedParameters As NamedParameters)
        Try
            If vm Is Nothing Then
                vm = New ReportViewerViewModel()
            End If

            SyncLock LockObject
                If _host Is Nothing Then
                    _host = hostReference
                    _applicationFunctionManager = New ApplicationFunctionManager(_host)
                End If

                ' If no host is held and none was passed, the job is not queued at all.
                If _host IsNot Nothing Then
                    vm.TempEndpoint = _host.AppInfo.ServerInfo.Endpoint & "/ol/ControlCenterData/" & _host.AppInfo.DatabaseName & ";" & _host.AppInfo.MandantId
                Else
                    TraceLog.Logger.LogWarning("PrintQueue - Host is nothing")
                    Return
                End If
            End SyncLock
            
            If _inQueue IsNot Nothing AndAlso _outQueue IsNot Nothing _
                AndAlso vm IsNot Nothing Then

                vm.ReportName = reportName
                vm.ReportNamedParameters = namedParameters
                vm.WaitForPrintCommand = True

                ' Handlers go on before the job is queued, so printing events from it reach
                ' Dequeue.
                AddHandlers(vm)
                _inQueue.Enqueue(vm)
                ' May start printing right away on the caller's thread if a slot is free.
                SwapQueue()
                Thread.Sleep(50)
            End If
        Catch ex As Exception
            LogError(ex, "Enqueue")
        End Try

    End Sub
    
#End Region

#Region "helper methods"
    ''' <summary>
    ''' Refills the active queue from the waiting queue; it runs after each Enqueue and at the end
    ''' of each Dequeue, so slots freed by finished jobs are reused.
    ''' </summary>
    Private Shared Sub SwapQueue()
        Try
            If _inQueue Is Nothing OrElse _outQueue Is Nothing Then Exit Sub

            ' With And both counts are read on every pass. Because the test is <, the out queue
            ' fills up to the limit: with the default of 4 it keeps moving items while it
            ' holds 0 to 3, so up to 4 run at once.
            While _inQueue.Count > 0 And _outQueue.Count < MaxParallelRequests()
                Dim vm As ReportViewerViewModel = Nothing
                ' If another thread took the item first, the loop simply checks the counts again.
                If _inQueue.TryDequeue(vm) Then
                    EnqueueOut(vm)
                    Thread.Sleep(50)
                End If
            End While
        Catch ex As Exception
            LogError(ex, "SwapQueue")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the print call for one job and adds it to the active queue. The culture starts as
    ''' "de", is replaced by the host's first language if there is one, and is replaced again by the
    ''' job's ReportCultureName parameter if that is set. Credentials and the application id come
    ''' from the held host.
    ''' </summary>
    Private Shared Sub EnqueueOut(vm As ReportViewerViewModel)
        
        Try
            Dim culture As String = "de"

            If _host IsNot Nothing AndAlso _host.AppInfo IsNot Nothing Then

                If _host.AppInfo.Languages IsNot Nothing AndAlso _host.AppInfo.Languages.Length > 0 Then
                    culture = _host.AppInfo.Languages(0)
                End If

                Dim userName As String = _host.AppInfo.ServerInfo.Credential.Name
                Dim password As System.Security.SecureString = _host.AppInfo.ServerInfo.Credential.Password
                Dim applicationId As String = _host.AppInfo.ApplicationId

                If _outQueue IsNot Nothing _
                    AndAlso vm IsNot Nothing Then

                    ' Queued before PrintReport so that events raised while printing find the job
                    ' in the active queue.
                    _outQueue.Enqueue(vm)

                    ' wenn der Benutzer im grid einen Kulturwechsel (bzw. Mandantenwechsel) gemacht hat, sollte
                    ' die Kultur aus den ReportNamedParameters übernommen werden
                    If vm.ReportNamedParameters.TryGetItem(ReportOptions.ReportCultureName) IsNot Nothing Then
                        culture = vm.ReportNamedParameters.TryGetItem(ReportOptions.ReportCultureName).Value
                    End If

                    vm.PrintReport(vm.TempEndpoint, userName, password, applicationId,
                                   vm.ReportName, vm.ReportNamedParameters, culture, True, True)

                    Thread.Sleep(50)
                End If

            End If
        Catch ex As Exception
            LogError(ex, "EnqueueOut")
        End Try
        
    End Sub

    ''' <summary>
    ''' Takes finished jobs off the head of the active queue one by one and disposes them. When
    ''' nothing is left in either queue, it ends the run and then refills free slots.
    ''' </summary>
    Private Sub Dequeue()
        Try
            Dim vm = GetNext()

            While vm IsNot Nothing
                Try
                    ' Detaching first keeps a disposed viewmodel from calling back into the queue.
                    RemoveHandlers(vm)
                    vm.Dispose()
                    vm = Nothing
                Catch ex As Exception
                    LogError(ex, "Dequeue")
                End Try
                Thread.Sleep(50)
                vm = GetNext()
            End While

            ' Both counts must be zero; a job still waiting in the in queue keeps the host alive.
            If _inQueue.Count = 0 And _outQueue.Count = 0 Then
                If _host IsNot Nothing Then
                    SyncLock LockObject
                        ' A failing finish notification is only logged, so the host is still
                        ' released and cleared.
                        Try
                            _applicationFunctionManager.CallApplicationFunction("gbPrintQueueFinished", New NamedParameters())
                        Catch ex2 As Exception
                            LogError(ex2, "Dequeue")
                        End Try

                        _host.Release()
                        _host = Nothing
                    End SyncLock
                End If
            End If

            SwapQueue()
        Catch ex As Exception
            LogError(ex, "Dequeue")
        End Try
    End Sub

    Public Sub Clear()

        Try
            Dim vm As ReportViewerViewModel = Nothing

            ' The loop ends when the queue is empty. Each removed item is disposed, and the
            ' waiting queue is left as it is.
            While _outQueue.TryDequeue(vm)
                ' Handlers are detached before disposal, as in Dequeue.
                RemoveHandlers(vm)
                vm.Dispose()
            End While
        Catch ex As Exception
            LogError(ex, "Clear")
        End Try
    End Sub

    ''' <summary>
    ''' Routes the viewmodel's five events to this instance; RemoveHandlers must detach the same
    ''' five, or the disposed viewmodel keeps references to the queue.
    ''' </summary>
    Private Sub AddHandlers(vm As ReportViewerViewModel)
        Try
            If vm Is Nothing Then Exit Sub
            AddHandler vm.OnPrinting, AddressOf OnPrinting
            AddHandler vm.OnPrintComplete, AddressOf OnPrintComplete
            AddHandler vm.OnError, AddressOf OnError
            AddHandler vm.OnSendDms, AddressOf OnSendDms
            AddHandler vm.OnSendEmail, AddressOf OnSendEmail
        Catch ex As Exception
            LogError(ex, "AddHandlers")
        End Try
    End Sub

    Private Sub RemoveHandlers(vm As ReportViewerViewModel)
        Try
            If vm Is Nothing Then Exit Sub
            RemoveHandler vm.OnPrinting, AddressOf OnPrinting
            RemoveHandler vm.OnPrintComplete, AddressOf OnPrintComplete
            RemoveHandler vm.OnError, AddressOf OnError
            RemoveHandler vm.OnSendDms, AddressOf OnSendDms
            RemoveHandler vm.OnSendEmail, AddressOf OnSendEmail
        Catch ex As Exception
            LogError(ex, "RemoveHandlers")
        End Try

    End Sub

    ''' <summary>
    ''' Decides the fate of the head job only. An ignored or failed head is dequeued and disposed,
    ''' and the search recurses to the next one. A ready head that has not printed yet is started,
    ''' and Nothing is returned. A printed head is dequeued and returned. Example: with the active
    ''' queue [A printed, B printing], the first call returns A and the next call returns Nothing,
    ''' so later printed jobs wait behind B.
    ''' </summary>
    Private Function GetNext() As ReportViewerViewModel
        Try
            If _outQueue IsNot Nothing Then
                Dim vm As ReportViewerViewModel = Nothing
                If _outQueue.TryPeek(vm) AndAlso vm IsNot Nothing Then
                    If _ignoreItems.Contains(vm) Then
                        If _outQueue.TryDequeue(vm) Then
                            ' Removing it here keeps the ignore list from growing with jobs that
                            ' are already gone.
                            _ignoreItems.Remove(vm)
                            RemoveHandlers(vm)
                            vm.Dispose()
                            Return GetNext()
                        End If
                    ElseIf vm.HasErrors Then
                        If _outQueue.TryDequeue(vm) Then
                            RemoveHandlers(vm)
                            vm.Dispose()
                            Return GetNext()
                        End If
                    Else
                        If vm.ReadyForPrinting And Not vm.Printing And Not vm.Printed Then
                            vm.PrintReport()
                        ElseIf vm.Printed Then
                            If _outQueue.TryDequeue(vm) Then
                                Return vm
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, "GetNext")
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' A printing event is used as a chance to clear finished jobs ahead of this one.
    ''' </summary>
    Private Sub OnPrinting(sender As Object, e As EventArgs)
        Try
            Dequeue()
        Catch ex As Exception
            LogError(ex, "OnPrinting")
        End Try
    End Sub

    Private Sub OnPrintComplete(sender As Object, e As EventArgs)
        Try
            Dim vm = TryCast(sender, ReportViewerViewModel)
            If vm Is Nothing Then Exit Sub

            ' Each handler sets a different flag in the copied parameters: the error flag and
            ' message in OnError, the address in OnSendEmail, the DMS flag in OnSendDms and the
            ' last flag here.
            Try
                ' Der nächste Aufruf gbReportFinishedFunctionName kann zu einem Dequeue führen, das _namedParameters ist zu diesem Zeitpunkt aber nicht mehr verfügbar
                ' was zu eine NullException führte, weil es auf Nothing gesetzt wurde
                ' Mit einer Kopie von Parameters kann das Problem behoben werden (nur während in der Entwicklung aufgetreten, siehe TPS 024346)
                Dim parameters = PartHelper.CopyReportEventParameters(vm.ReportNamedParameters)
                PartHelper.SetReportEventParameters(parameters, False, String.Empty, False, String.Empty, False, True)
                _applicationFunctionManager.CallApplicationFunction(PartHelper.GetReportParameterFunctionName(), parameters)
            Catch ex As Exception
                LogError(ex, "OnPrintComplete")
            End Try

            ' Kept in its own Try so a failing application function still lets the queue move on.
            Try
                Dequeue()
            Catch ex As Exception
                LogError(ex, "OnPrintComplete")
            End Try
        Catch ex As Exception
            LogError(ex, "OnPrintComplete")
        End Try
    End Sub

    Private Sub OnError(sender As Object, e As EventArgs(Of Exception))
        Try
            LogError(e.Value, "ReportViewerViewModel.OnError")

            Dim vm = TryCast(sender, ReportViewerViewModel)

            If vm Is Nothing Then Exit Sub

            Try
                ' The job is not disposed here; it is discarded later, once it reaches the head of
                ' the active queue in GetNext.
                _ignoreItems.Add(vm)
            Catch ex As Exception
                LogError(ex, "OnError")
            End Try

            Try
                Dim parameters = PartHelper.CopyReportEventParameters(vm.ReportNamedParameters)
                PartHelper.SetReportEventParameters(parameters, True, e.Value.Message, False, String.Empty, False, False)
                _applicationFunctionManager.CallApplicationFunction(PartHelper.GetReportParameterFunctionName(), parameters)
            Catch ex As Exception
                LogError(ex, "OnError")
            End Try

            Try
                Dequeue()
            Catch ex As Exception
                LogError(ex, "OnError")
            End Try

        Catch ex As Exception
            LogError(ex, "OnError")
        End Try
    End Sub

    ''' <summary>
    ''' Only notifies the application; the job stays in the queue and Dequeue is not called.
    ''' </summary>
    Private Sub OnSendEmail(sender As Object, e As EventArgs(Of String))
        Try
            Dim vm = TryCast(sender, ReportViewerViewModel)

            If vm Is Nothing Then Exit Sub
            Dim parameters = PartHelper.CopyReportEventParameters(vm.ReportNamedParameters)
            PartHelper.SetReportEventParameters(parameters, False, String.Empty, True, e.Value, False, False)
            _applicationFunctionManager.CallApplicationFunction(PartHelper.GetReportParameterFunctionName(), parameters)
        Catch ex As Exception
            LogError(ex, "OnSendEmail")
        End Try
    End Sub

    Private Sub OnSendDms(sender As Object, e As EventArgs(Of Boolean))
        Try
            Dim vm = TryCast(sender, ReportViewerViewModel)

            If vm Is Nothing Then Exit Sub

            Try
                Dim parameters = PartHelper.CopyReportEventParameters(vm.ReportNamedParameters)
                PartHelper.SetReportEventParameters(parameters, False, String.Empty, False, String.Empty, True, False)
                Dim cancel = _applicationFunctionManager.CallApplicationFunction(PartHelper.GetReportParameterFunctionName(), parameters)

                ' e.Value becomes True, meaning cancel, when the application function returns 0.
                ' For example, a return of 1 gives False and the DMS send goes ahead.
                e.Value = CShort(cancel) = 0
            Catch ex As Exception
                ' Any failure in the notification counts as a cancel.
                e.Value = True
                LogError(ex, "OnSendDms")
            End Try

            If e.Value Then
                LogWarning("DMS canceled", "OnSendDms")
                _ignoreItems.Add(vm)

                ' cancel
                Dequeue()
            End If

        Catch ex As Exception
            ' The outer failure path also cancels and still tries to move the queue on.
            e.Value = True
            LogError(ex, "OnSendDms")
            ' cancel
            Dequeue()
        End Try
    End Sub
#End Region

    Private Shared Sub LogError(ex As Exception, procedureName As String)
        ' Logs the message and stack trace on separate lines under "PrintQueue.<procedureName>".
        TraceLog.Logger.Error(String.Join(Environment.NewLine, ex.Message, ex.StackTrace), String.Join(".", ClassName, procedureName))
    End Sub

    Private Shared Sub LogWarning(message As String, procedureName As String)
        TraceLog.Logger.Warning(message, String.Join(".", ClassName, procedureName))
    End Sub

    ''' <summary>
    ''' Reads SData/MaxParallelRequests from the remote registry with a default of 4 and caches it.
    ''' Comparing an Integer with Nothing tests for 0, so a stored 0 is queried again on each call
    ''' and lets no job into the active queue.
    ''' </summary>
    Private Shared Function MaxParallelRequests() As Integer
        Try
            If _maxParallelRequests = Nothing Then
                _maxParallelRequests = Renlarex.Shared.RealTimeData.Common.ApplicationContextProvider.RemoteRegistry.QueryValueInt32("SData", "MaxParallelRequests", 4)
            End If
        Catch ex As Exception
            ' no message box needed!
            LogError(ex, "MaxParallelRequests")
            ' A failed read falls back to 4, which is then cached.
            _maxParallelRequests = 4
        End Try

        Return _maxParallelRequests
    End Function

End Class
End Namespace
