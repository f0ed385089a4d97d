' Provides part-level helpers and a shared gate for preloading WPF UI resources. GetFunction and
' ExecuteDataServiceAsync hand their work to a core object and turn an uninitialized core or a
' Nothing response into exceptions. StartPreLoadUiResources runs and times
' PreloadUiResourcesAsync. WaitForPreLoadUiResourcesTaskFinished awaits the shared
' _preloadUiResourcesTask and brackets any real wait with the ShowPreloadHint and HidePreloadHint
' events.
Imports Renlarex.Core
Imports Renlarex.Core.Logging
Imports System.Threading
Imports System.Windows
Imports System.Windows.Threading
Imports Telerik.Windows.Controls.GridView
Imports Renlarex.Shared.Core
Imports Renlarex.Shared.Core.Global
Imports Renlarex.Shared.RealTimeData
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Shared.SData.Client
Imports Renlarex.Shared.SData.Client.Core
Imports Renlarex.Shared.Presentation.Infrastructure
Imports Renlarex.Shared.Presentation.Core
Imports Renlarex.Shared.ControlCenter.Controller.Shared
Imports System.Threading.Tasks
Imports System.Collections.Generic
Imports Renlarex.Core.Collections
Imports Renlarex.Shared.ControlCenter.Controller.Shared.Controls.DataField

Friend NotInheritable Class PartHelper

    ''' <summary>
    ''' Gets the core from the host, then asks it for the dynamic-menu function set named
    ''' functionName for this context and key, passing the host's AppInfo; forceReload is forwarded
    ''' unchanged.
    ''' </summary>
    Friend Shared Async Function GetFunction(host As IPartHost, context As Object, keyValue As Object, functionName As String, forceReload As Boolean) As Task(Of FunctionSet)
        Dim core = host.GetCoreWithException()

        ' ConfigureAwait(False) lets the continuation resume off the caller's synchronization
        ' context, since nothing after the call touches UI state.
        Return Await core.CallDynamicMenuAsync(host.Host.AppInfo,
                                               context,
                                               keyValue,
                                               functionName,
                                               forceReload).ConfigureAwait(False)
    End Function

    Friend Shared Async Function ExecuteDataServiceAsync(part As IPart, serviceName As String, properties As List(Of [Property]), useCache As Boolean) As Task(Of DataServiceExecuteResponse)
        Dim core = CoreFactory.GetCore

        ' Fails before any service call when the shared core is not initialized, using an
        ' SDataClientException rather than a plain Exception.
        If Not core.IsInitialized Then
            Throw New SDataClientException(My.Resources.NoDataAvailable)
        End If

        Dim resp As DataServiceExecuteResponse = Await core.ExecuteDataServiceAsync(properties, serviceName, useCache)
        ' A Nothing response becomes an exception with the same message, so callers always get
        ' either a response or an exception, never Nothing.
        If resp Is Nothing Then
            Throw New Exception(My.Resources.NoDataAvailable)
        Else
            Return resp
        End If

    End Function

End Class

Partial Public NotInheritable Class PartHelperPublic
    ''' <summary>
    ''' Guards only the null check and placeholder assignment below; the await itself runs outside
    ''' the lock.
    ''' </summary>
    Shared _preloadUiResourcesLock As Object = New Object

    Public Shared Event ShowPreloadHint()
    Public Shared Event HidePreloadHint()

    Public Shared Async Function WaitForPreLoadUiResourcesTaskFinished() As Task
        SyncLock _preloadUiResourcesLock
            ' Storing a completed Task.FromResult(False) as a placeholder means later calls find a
            ' non-null task and neither warn nor raise the hint events.
            If _preloadUiResourcesTask Is Nothing Then
                TraceLog.Logger.LogWarning("PartHelperPublic.WaitForPreLoadUiResourcesTaskFinished shouldn't be called before StartPreLoadUiResources is called. Further calls to WaitForPreLoadUiResourcesTaskFinished will be ignored.")
                _preloadUiResourcesTask = Task.FromResult(False)
            End If
        End SyncLock

        Dim hintWasShown = False
        ' The hint is raised only when a real wait is needed; hintWasShown ensures HidePreloadHint
        ' fires only after a matching ShowPreloadHint.
        If Not _preloadUiResourcesTask.IsCompleted Then
            TraceLog.Logger.LogWarning("Wait for WPF Resource Preload")
            hintWasShown = True
            RaiseEvent ShowPreloadHint()
        End If

        Try
            Await _preloadUiResourcesTask
        Catch ex As Exception
            TraceLog.Logger.LogWarning("Error occured while awaiting PreloadUiResourcesTask: {0}", ex)
            'Do not throw exception since if the resource preloading failed this is not fatal. 
            'The resource will be loaded upon request instead.
        End Try

        If hintWasShown Then
            RaiseEvent HidePreloadHint()
        End If
    End Function

    ''' <summary>
    ''' Returns at once if cancellation is already requested. The first log entry measures only how
    ''' long PreloadUiResourcesAsync took to hand back its task, and the second measures the whole
    ''' preload.
    ''' </summary>
    Public Shared Async Function StartPreLoadUiResources(cancellationToken As CancellationToken) As Task

        If cancellationToken.IsCancellationRequested Then
            Return
        End If

        Dim swPreload As New Stopwatch
        swPreload.Start()

        Dim resourcePreLoadTask As Task = PreloadUiResourcesAsync(cancellationToken)
        TraceLog.Logger.LogInformation("PreLoad Resources task created after {0}", swPreload.Elapsed)

        Await resourcePreLoadTask.ConfigureAwait(False)
        swPreload.Stop()

        TraceLog.Logger.LogInformation("PreLoad Resources task finished after {0}", swPreload.Elapsed)
    End Function

End Class
