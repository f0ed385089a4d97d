' Keeps presenters that have been closed, grouped by part name, so a later reopen of the same part
' can take back a ready instance instead of building a new one. TryAdd stores at most one
' presenter per exact runtime type under a part name, and TryPop removes and returns it after
' checking that its environment revision is still valid. A timer loop started by the first
' successful add runs ClearInvalidCacheItemsAsync every five minutes to dispose entries whose
' validity check fails. All access to the dictionary goes through a lock on it, and presenters are
' disposed only after that lock is released. Holding either Shift key makes both add and pop
' bypass the cache and evict any matching entry.
Imports System.Windows.Input
Imports JetBrains.Annotations
Imports Renlarex.Core.Logging
Imports Renlarex.Core.Tools

Namespace Helper
    Public Class PresenterCache

        Private Shared ReadOnly AddedToCacheTimeOut As TimeSpan = TimeSpan.FromHours(2)
        ''' <summary>
        ''' Pause between the end of one cleanup pass and the start of the next in the timer loop.
        ''' </summary>
        Private Shared ReadOnly CleanUpRunsTime As TimeSpan = TimeSpan.FromMinutes(5)

        Private Shared ReadOnly Logger As ILogger = TraceLog.Logger.InContext(NameOf(PresenterCache))

        ''' <summary>
        ''' Pairs a cached presenter with the local time it was put into the cache, which is used
        ''' for ordering and shown in log output.
        ''' </summary>
        Private Class CacheItem

            Public Presenter As IHostPresenter
            Public CacheItemCreatedAt As Date

        End Class

        Private Shared Property _current As New PresenterCache

        ''' <summary>
        ''' Shared instance. Presenters held here are owned by the cache until they are popped, and
        ''' the cache disposes them when it replaces, evicts or clears them.
        ''' </summary>
        Public Shared ReadOnly Property Current As PresenterCache
            Get
                Return _current
            End Get
        End Property

        ''' <summary>
        ''' Part name to cached entries, with keys compared case-insensitively. Every operation that
        ''' empties a list also removes its key, so no key maps to an empty list. GetLogInfos relies
        ''' on this when it calls First on each list.
        ''' </summary>
        Private ReadOnly _cache As Dictionary(Of String, List(Of CacheItem)) =
            New Dictionary(Of String, List(Of CacheItem))(StringComparer.OrdinalIgnoreCase)

        Private ReadOnly _timerStartedMonitor As New Object
        ''' <summary>
        ''' True while a timer loop is waiting or running a cleanup pass. It is guarded by
        ''' _timerStartedMonitor so that only one loop exists at a time.
        ''' </summary>
        Private _timerStarted As Boolean


        ''' <summary>
        ''' Returns True only if the presenter was stored. On False the caller still owns the
        ''' presenter and must dispose it itself.
        ''' </summary>
        Public Function TryAdd(partName As String, presenter As IHostPresenter) As Boolean

            If (String.IsNullOrWhiteSpace(partName) = False) AndAlso (presenter IsNot Nothing) Then

                If HandleShouldIgnoreCache(partName, presenter.GetType) Then
                    Return False
                End If

                ' Both checks run on the presenter before it is stored. If either is False,
                ' nothing is cached and no timer is started.
                If presenter.IsEnviromentRevisionValid AndAlso presenter.PrepareToGetCachedForEmptyReopen Then

                    Dim disposeList As IDisposable = Nothing

                    SyncLock _cache

                        ' Add partName if required.
                        If _cache.ContainsKey(partName) = False Then
                            _cache.Add(partName, New List(Of CacheItem))
                        End If
                        Dim pList As List(Of CacheItem) = _cache(partName)

                        ' Entries are matched by exact runtime type, so a derived type is a
                        ' separate entry. Removing while enumerating is safe here only because the
                        ' loop exits right after the removal.
                        For Each p In pList
                            If p.Presenter.GetType Is presenter.GetType Then
                                pList.Remove(p)
                                ' The replaced presenter is disposed only after the lock is
                                ' released. This keeps its Dispose code from running while other
                                ' callers wait on the cache.
                                disposeList = p.Presenter
                                Exit For
                            End If
                        Next

                        pList.Add(New CacheItem With {.Presenter = presenter, .CacheItemCreatedAt = Date.Now})

                    End SyncLock

                    LogInformationWithLogInfos(Logger.WithFuncCtx("TryAdd"), "Item '{0}-{1}' added to PresenterCache.",
                                               partName, presenter.GetType.Name)

                    DisposePresenterIfReq(disposeList)

                    ' Does nothing if a timer loop is already active.
                    StartClearInvalidCacheItemsTimer()

                    Return True

                Else

                    Return False

                End If

            End If

            Return False

        End Function

        ''' <summary>
        ''' Returns Nothing when no valid entry exists, because DirectCast of Nothing yields
        ''' Nothing.
        ''' </summary>
        Public Function TryPop(Of TPresenter As IHostPresenter)(partName As String) As TPresenter
            Return DirectCast(TryPop(partName, GetType(TPresenter)), TPresenter)
        End Function

        ''' <summary>
        ''' On success the entry is removed and ownership passes to the caller. Only an entry whose
        ''' runtime type is exactly presenterType matches.
        ''' </summary>
        Public Function TryPop(partName As String, presenterType As Type) As IHostPresenter

            If HandleShouldIgnoreCache(partName, presenterType) Then
                Return Nothing
            End If

            Dim result As IHostPresenter = Nothing
            Dim foundItem As CacheItem = Nothing
            SyncLock _cache
                If _cache.ContainsKey(partName) Then

                    Dim pList As List(Of CacheItem) = _cache(partName)

                    For Each p In pList
                        If p.Presenter.GetType() Is presenterType Then
                            pList.Remove(p)
                            ' The key is dropped as soon as its last entry is taken, which keeps
                            ' the no-empty-list rule.
                            If (pList.Count = 0) Then _cache.Remove(partName)
                            foundItem = p
                            result = foundItem.Presenter
                            Exit For
                        End If
                    Next

                End If
            End SyncLock

            If result IsNot Nothing Then

                ' Validity is checked after the lock is released and blocks the caller until the
                ' asynchronous check finishes.
                If IsValid(foundItem) = False Then

                    LogInformationWithLogInfos(Logger.WithFuncCtx("TryPop"),
                                               "Item '{0}-{1}' taken from PresenterCache, but item is no longer valid.",
                                               partName, result.GetType.Name)

                    DisposePresenterIfReq(result)
                    result = Nothing

                    ' An invalid entry suggests that others may be stale too, so a full scan is
                    ' started without making this caller wait for it.
                    DeferredClearInvalidCacheItemsAsync.VoidAwait()

                Else

                    LogInformationWithLogInfos(Logger.WithFuncCtx("TryPop"),
                                               "Item '{0}-{1}' taken from PresenterCache.",
                                               partName, result.GetType.Name)

                End If

            End If

            Return result

        End Function

        ''' <summary>
        ''' The presenters are collected while the lock is held and disposed after it is released.
        ''' Each dispose is guarded, so one failing presenter does not stop the rest.
        ''' </summary>
        Public Sub Clear()

            LogInformationWithLogInfos(Logger.WithFuncCtx("Clear"), "Begin clear cache.")

            Dim disposeList As New List(Of IDisposable)

            SyncLock _cache

                For Each i In _cache
                    disposeList.AddRange(i.Value.Select(Function(c) c.Presenter))
                Next

                _cache.Clear()

            End SyncLock

            disposeList.ForEach(AddressOf DisposePresenterIfReq)

            LogInformationWithLogInfos(Logger.WithFuncCtx("Clear"), "Cache cleared.")

        End Sub

        Public Async Function ClearInvalidCacheItemsAsync() As Task

            ' Each pair links a pending or failed validity task to the part name and entry it
            ' checks, so the entry can be removed later by reference.
            Dim checkEnviromentTasks = New List(Of KeyValuePair(Of Task(Of Boolean), KeyValuePair(Of String, CacheItem)))

            SyncLock _cache
                For Each i In _cache
                    For Each c In i.Value
                        ' The checks are only started while the lock is held. Entries whose check
                        ' has already finished as True are not added to the list, so they are
                        ' never awaited.
                        StartIsValidTask(i.Key, c, checkEnviromentTasks)
                    Next
                Next
            End SyncLock

            If checkEnviromentTasks.Count = 0 Then
                Return
            End If

            Try
                ' WhenAll throws if any check faults. The exception is logged and the loop carries
                ' on, and the faulted checks are then treated as invalid by the filter below.
                Await Task.WhenAll(checkEnviromentTasks.Select(Function(t) t.Key))
            Catch ex As Exception
                Logger.WithFuncCtx("ClearInvalidCacheItemsAsync").LogWarning("Failed checking cache items: {0}", ex)
            End Try

            ' An entry counts as invalid unless its task is IsSuccessfullyCompleted with a True
            ' result. A faulted check therefore evicts the entry instead of keeping it.
            Dim invalidItems = checkEnviromentTasks.
                Where(Function(t) (t.Key.IsSuccessfullyCompleted = False) OrElse (t.Key.Result = False)).
                Select(Function(t) t.Value).
                ToList()

            If invalidItems.Count = 0 Then
                Return
            End If

            ' Entries are removed by reference, and keys whose list empties are dropped.
            ' Only entries still present at this point are logged and disposed.
            Dim removedItems As New List(Of KeyValuePair(Of String, CacheItem))
            SyncLock _cache
                For Each invalidItem In invalidItems
                    Dim pList As List(Of CacheItem) = Nothing
                    If _cache.TryGetValue(invalidItem.Key, pList) AndAlso pList.Remove(invalidItem.Value) Then
                        removedItems.Add(invalidItem)
                        If pList.Count = 0 Then
                            _cache.Remove(invalidItem.Key)
                        End If
                    End If
                Next
            End SyncLock

            invalidItems = removedItems

            LogInformationWithLogInfos(Logger.WithFuncCtx("ClearInvalidCacheItemsAsync"),
                                       "Invalid items removed from PresenterCache:{0}{1}",
                                       Environment.NewLine,
                                       String.Join(Environment.NewLine,
                                                   invalidItems.Select(Function(i) String.Format("PartName: {0}" & vbTab & "PresenterType: {1}" & vbTab & "AddedToCacheAt: {2}" & vbTab & "CreatedAt: {3}",
                                                                                                 i.Key,
                                                                                                 i.Value.Presenter.GetType.Name,
                                                                                                 i.Value.CacheItemCreatedAt,
                                                                                                 i.Value.Presenter.CreatedAt))))

            ' The presenters are disposed after the lock is released. The log line above is
            ' written before they are disposed.
            Dim disposeList As New List(Of IDisposable)(invalidItems.Select(Function(i) i.Value.Presenter))

            disposeList.ForEach(AddressOf DisposePresenterIfReq)

        End Function

        ''' <summary>
        ''' Yield makes the caller's await return before the scan starts, so a TryPop caller is not
        ''' held up by the scan's synchronous part.
        ''' </summary>
        Public Async Function DeferredClearInvalidCacheItemsAsync() As Task

            Await Task.Yield()

            Await ClearInvalidCacheItemsAsync()

        End Function

        Private Function IsValid(item As CacheItem) As Boolean
            Return TaskHelper.RunSync(Function() IsValidAsync(item))
        End Function

        Private Async Function IsValidAsync(item As CacheItem) As Task(Of Boolean)
            ' ConfigureAwait(False) means the continuation does not need the captured context.
            ' This matters because IsValid waits on this task synchronously.
            Return Await item.Presenter.IsEnviromentRevisionValidAsync().ConfigureAwait(False)
        End Function

        Private Sub StartIsValidTask(key As String, item As CacheItem,
                                     checkEnviromentTasks As List(Of KeyValuePair(Of Task(Of Boolean), KeyValuePair(Of String, CacheItem))))
            Try
                Dim checkEnviromentTask As Task(Of Boolean) = IsValidAsync(item)
                ' An exception thrown while starting a check is caught below and the entry is left
                ' in the cache.
                If (checkEnviromentTask.IsSuccessfullyCompleted = False) OrElse (checkEnviromentTask.Result = False) Then
                    checkEnviromentTasks.Add(New KeyValuePair(Of Task(Of Boolean), KeyValuePair(Of String, CacheItem)) _
                        (checkEnviromentTask, New KeyValuePair(Of String, CacheItem)(key, item)))
                End If
            Catch ex As Exception
                Logger.WithFuncCtx("StartIsValidTask").LogWarning("Failed checking IsValidAsync for part '{0}': {1}",
                                                                  key, ex)
            End Try
        End Sub

        ''' <summary>
        ''' Each run waits CleanUpRunsTime, runs one cleanup, clears the flag and then calls itself,
        ''' so once started the loop repeats for the life of the process. If a TryAdd starts a loop
        ''' in the gap after the flag is cleared, the self-call sees the flag set and returns, so
        ''' there is still only one loop.
        ''' </summary>
        Private Async Sub StartClearInvalidCacheItemsTimer()

            SyncLock _timerStartedMonitor
                If _timerStarted Then
                    Return
                End If
                _timerStarted = True
            End SyncLock

            Try
                Await Task.Delay(CleanUpRunsTime)
                Await ClearInvalidCacheItemsAsync()
            Catch ex As Exception
                ' Exceptions are caught here because an Async Sub has no task that could report
                ' them to a caller.
                Logger.WithFuncCtx("StartClearInvalidCacheItemsTimer").LogError(ex, NameOf(StartClearInvalidCacheItemsTimer))
            End Try

            SyncLock _timerStartedMonitor
                _timerStarted = False
            End SyncLock

            StartClearInvalidCacheItemsTimer()

        End Sub

        <StringFormatMethod("message")>
        Private Sub LogVerboseWithLogInfos(loggerIn As ILogger, message As String, ParamArray args As Object())
            ' The message is formatted only when arguments are passed, so a message that contains
            ' braces but has no arguments is logged as it stands.
            loggerIn.LogVerbose((If(args IsNot Nothing AndAlso args.Count > 0, String.Format(message, args), message)) &
                                Environment.NewLine &
                                Environment.NewLine & GetLogInfos())
        End Sub

        <StringFormatMethod("message")>
        Private Sub LogInformationWithLogInfos(loggerIn As ILogger, message As String, ParamArray args As Object())
            loggerIn.LogInformation((If(args IsNot Nothing AndAlso args.Count > 0, String.Format(message, args), message)) &
                                    Environment.NewLine &
                                    Environment.NewLine & GetLogInfos())
        End Sub

        ''' <summary>
        ''' Accepts Nothing and logs any exception from Dispose instead of passing it on.
        ''' </summary>
        Private Sub DisposePresenterIfReq(toDisp As IDisposable)
            Try
                If toDisp IsNot Nothing Then
                    toDisp.Dispose()
                End If
            Catch ex As Exception
                Logger.WithFuncCtx("DisposePresenterIfReq").LogError(ex, NameOf(DisposePresenterIfReq))
            End Try
        End Sub

        Private Function GetLogInfos() As String

            Dim currentProcess = Process.GetCurrentProcess
            Dim processName As String = currentProcess.ProcessName
            Dim currentWorkingSet As String = GetAsMB(currentProcess.WorkingSet64)

            Dim privateMemorySize As String = GetAsMB(currentProcess.PrivateMemorySize64)
            Dim managedHeapStatus As String = GetAsMB(GC.GetTotalMemory(False))

            Dim stringBuilder As New Text.StringBuilder

            SyncLock _cache

                ' The count is the number of part names, not the number of presenters.
                stringBuilder.AppendFormat("========== PresenterCache({0} items) ==========", _cache.Count)
                stringBuilder.AppendLine()
                stringBuilder.AppendFormat("Process {0} (CurrentWorkingSet {1} PrivateMemorySize {2} ManagedHeap {3})",
                                           processName, currentWorkingSet, privateMemorySize, managedHeapStatus)

                ' Groups are listed newest first, using the latest CacheItemCreatedAt in each
                ' group, and items inside a group are also listed newest first.
                For Each cacheGrpEl In _cache.OrderByDescending(Function(p) p.Value.OrderByDescending(Function(i) i.CacheItemCreatedAt).First.CacheItemCreatedAt)

                    stringBuilder.AppendLine()
                    stringBuilder.Append(cacheGrpEl.Key)

                    If cacheGrpEl.Value.Count > 1 Then
                        stringBuilder.AppendLine()
                    End If

                    For Each item In cacheGrpEl.Value.OrderByDescending(Function(i) i.CacheItemCreatedAt)
                        stringBuilder.AppendFormat("" & vbTab & "PresenterType: {0}" & vbTab & "AddedToCacheAt: {1}" & vbTab & "CreatedAt: {2}",
                                                       item.Presenter.GetType.Name,
                                                   item.CacheItemCreatedAt,
                                                       item.Presenter.CreatedAt)
                    Next

                Next

            End SyncLock

            Return stringBuilder.ToString
        End Function

        Private Shared ReadOnly _englishCultureInfo As New Globalization.CultureInfo("en-US", False)
        ''' <summary>
        ''' Converts bytes to binary megabytes with en-US separators. For example, 2,147,483,648
        ''' bytes gives 2048, which is formatted as "2,048.00 mb".
        ''' </summary>
        Private Function GetAsMB(longValue As Long) As String
            Return (longValue / 1024 / 1024).ToString("0,0.00", _englishCultureInfo) & " mb"
        End Function

        ''' <summary>
        ''' Returns True when Shift is held, telling the caller to skip the cache. It first removes
        ''' and disposes any cached entry of the exact type, so the next pop without Shift cannot
        ''' return that stale instance.
        ''' </summary>
        Private Function HandleShouldIgnoreCache(partName As String, presenterType As Type) As Boolean

            If ShouldIgnoreCache() Then

                Dim result As IHostPresenter = Nothing

                SyncLock _cache
                    If _cache.ContainsKey(partName) Then

                        Dim pList = _cache(partName)

                        For Each pEl In pList
                            If pEl.Presenter.GetType() Is presenterType Then
                                pList.Remove(pEl)
                                result = pEl.Presenter
                                If pList.Count = 0 Then
                                    _cache.Remove(partName)
                                End If
                                Exit For
                            End If
                        Next

                    End If
                End SyncLock

                If result IsNot Nothing Then

                    LogInformationWithLogInfos(Logger.WithFuncCtx("HandleShouldIgnoreCache"),
                                               "Item '{0}-{1}' ignored.",
                                                partName, result.GetType.Name)

                    result.Dispose()

                End If

                Return True

            Else

                Return False

            End If

        End Function

        Private Function ShouldIgnoreCache() As Boolean
            ' The check reads the current state of the WPF keyboard when it is called. It does not
            ' remember key presses.
            Return (Keyboard.IsKeyDown(Key.LeftShift) OrElse Keyboard.IsKeyDown(Key.RightShift))
        End Function

    End Class
End Namespace
