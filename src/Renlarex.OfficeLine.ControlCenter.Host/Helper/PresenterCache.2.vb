' Decides whether cached presenters may still be reused, and runs cleanup either once on demand or
' in a repeating background loop. An item is valid only on the calendar day its presenter was
' created, within AddedToCacheTimeOut of being cached, and while its environment revision still
' checks valid.
Imports Renlarex.Core.Logging
Imports Renlarex.OfficeLine.Engine
Imports Renlarex.OfficeLine.ControlCenter.Host.Helper.PresenterPropertyCache
Imports System.Collections.Concurrent
Imports System.Windows.Threading
Imports System.Threading
Imports System.Threading.Tasks

Namespace Helper
Partial Public Class PresenterCache

    Private Async Sub ScheduleClearInvalidCacheItems()
        Dim currentDispatcher As Dispatcher = Dispatcher.FromThread(Thread.CurrentThread)
        If currentDispatcher IsNot Nothing Then
            ' On a dispatcher thread, this waits until the dispatcher is idle before the
            ' two-second delay starts.
            Await Dispatcher.Yield(DispatcherPriority.SystemIdle)
        End If
        Await Task.Delay(TimeSpan.FromSeconds(2))
        Await ClearInvalidCacheItemsAsync()
    End Sub

    Private Async Function IsCacheItemValidAsync(item As CacheItem) As Task(Of Boolean)
        If item.Presenter.CreatedAt.Date = DateTime.Now.Date AndAlso item.CacheItemCreatedAt + PresenterCache.AddedToCacheTimeOut >= DateTime.Now Then
            If Await item.Presenter.IsEnviromentRevisionValidAsync().ConfigureAwait(False) Then
                Return True
            End If
        End If
        Return False
    End Function

    Private Async Function StartClearInvalidCacheItemsTimer() As Task
        ' The check outside the lock is a fast exit. The recheck inside the lock lets only one
        ' caller set the flag and start the loop.
        If _timerStarted Then
            Return
        End If

        SyncLock _timerStartedMonitor
            If _timerStarted Then
                Return
            End If
            _timerStarted = True
        End SyncLock

        Try
            Do
                Await Task.Delay(PresenterCache.CleanUpRunsTime)
                Try
                    Await DeferredClearInvalidCacheItemsAsync()
                Catch ex As Exception
                    TraceLog.Logger.WithFuncCtx().LogWarning(ex.ToString())
                End Try
            Loop
        Finally
            ' The flag is reset only if the loop ends, so a later call can start a new loop.
            SyncLock _timerStartedMonitor
                _timerStarted = False
            End SyncLock
        End Try
    End Function

End Class
End Namespace
