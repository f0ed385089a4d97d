Imports System.Collections.Generic
Imports System.Threading
Imports System.Threading.Tasks
Imports Renlarex.Shared.RealTimeData.Common
Imports Renlarex.Core.Extensions
Imports Renlarex.Core.Logging

Namespace [Shared].RecentList

    ''' <summary>
    ''' Keeps recent-list entries per element id in a ResourceCache. Server results are merged with
    ''' entries added locally.
    ''' </summary>
    Public Class RecentListManager

        Private Const ConstElementId As String = "RecentList"
        Private _cache As ResourceCache(Of RecentListCacheItem)

        Private ReadOnly _isLoadingRecentlist As ReentrancyContainer = New ReentrancyContainer
        ''' <summary>
        ''' A function which returns a tuple of string and datetime
        ''' The string value represents the elementId where the recentlist should be loaded from
        ''' the datetime value represents the sincedate when incremental loading was done. If the datetime is null a full load is done
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Property RecentListLoadDataFunc As Func(Of String, String, KeyValueList(Of String, String), DateTime?, CancellationToken?, Task(Of KeyValueList(Of String, List(Of String))))

        ''' <summary>
        ''' Disposes everything related to this cache (e.g. allocated ressources, ...)
        ''' </summary>
        ''' <remarks>Do not use this instance anymore after calling Dispose</remarks>
        Public Sub Dispose()
            ' Clearing the field lets a later read of Cache create a new cache.
            If _cache IsNot Nothing Then
                _cache.Dispose()
                _cache = Nothing
            End If
        End Sub

        Public ReadOnly Property Cache As ResourceCache(Of RecentListCacheItem)
            Get
                ' The lock is on the type, so it is shared by all instances.
                SyncLock GetType(RecentListManager)
                    If _cache Is Nothing Then
                        _cache = New ResourceCache(Of RecentListCacheItem)(ConstElementId)
                    End If
                End SyncLock
                Return _cache
            End Get
        End Property

        ''' <summary>
        ''' Does an initial load of the RecentList Data and loads it into the cache.
        ''' </summary>
        Public Async Function LoadRecentListDataAsync(elementId As String, data As KeyValueList(Of String, String), dataClassFilterValues As String, loadDataFunc As Func(Of Task(Of List(Of KeyValuePair(Of String, List(Of String))))), resetDataFunc As Func(Of Task)) As Task(Of List(Of KeyValuePair(Of String, List(Of String))))
            ' A call made while a load is running returns Nothing at once instead of waiting, so
            ' callers must handle Nothing.
            If _isLoadingRecentlist.IsSet Then
                Return Nothing
            End If

            Using Me._isLoadingRecentlist.EnterWithSafeDisposable
                ' Reads Cache, which creates the cache if it does not exist yet.
                Dim existingItem As RecentListCacheItem = Cache.GetOrAddResource(elementId).TryGetItem(data)
                ' A changed filter for the same key forces a full reload. The filter is updated
                ' first, then the data is reset.
                If existingItem IsNot Nothing AndAlso Not existingItem.DataClassFilterValues.Equals(dataClassFilterValues) Then
                    'It is a full load on the same key. This results in loading everything without a since date
                    existingItem.DataClassFilterValues = dataClassFilterValues

                    Await resetDataFunc.Invoke()
                End If

                ' After ConfigureAwait(False), the rest of the method and the guard's disposal may
                ' run off the calling thread.
                Dim newItem As RecentListCacheItem = Await GetOrAddRecentListInternAsync(elementId, data, dataClassFilterValues, loadDataFunc).ConfigureAwait(False)
                Return newItem.Values
            End Using
        End Function

        Private Async Function GetOrAddRecentListInternAsync(elementId As String, data As KeyValueList(Of String, String), dataClassFilterValues As String, loadDataFunc As Func(Of Task(Of List(Of KeyValuePair(Of String, List(Of String)))))) As Task(Of RecentListCacheItem)
            Dim endResult As RecentListCacheItem
            Dim incrementalItem As RecentListCacheItem = Nothing
            ' An item already read from the server is returned as is, and loadDataFunc is not
            ' called.
            Dim cachedItem As RecentListCacheItem = _cache.GetOrAddResource(elementId).TryGetItem(data)

            If cachedItem IsNot Nothing Then
                If cachedItem.IsReadFromServer Then
                    Return cachedItem
                End If

                ' A cached item not yet read from the server holds local additions, which are
                ' merged into the server result.
                incrementalItem = cachedItem
            End If

            Dim newData As List(Of KeyValuePair(Of String, List(Of String))) = Await loadDataFunc.Invoke().ConfigureAwait(False)
            ' A Nothing result counts as an empty list, so the item is still marked as read from
            ' the server.
            If newData Is Nothing Then
                newData = New List(Of KeyValuePair(Of String, List(Of String)))
            End If
            endResult = New RecentListCacheItem(elementId, data, newData) With {.IsReadFromServer = True, .DataClassFilterValues = dataClassFilterValues}

            Dim treeCache As ResourceCacheElement(Of RecentListCacheItem) = _cache.GetOrAddResource(elementId)
            ' Read again after the await, because another load may have stored an item in the
            ' meantime.
            Dim existingItem As RecentListCacheItem = treeCache.TryGetItem(data)

            If existingItem IsNot Nothing Then
                'This item already has been loaded while we wanted to refresh and load the server data.
                'Merge both cache items 

                If incrementalItem IsNot Nothing Then
                    'Insert the incremental Data to the data of the new result (only grid list data added after the current list change)
                    If Not ReferenceEquals(incrementalItem, existingItem) Then
                        'If the item and the expanded items are not the same, we should merge the two expanded items as well, 
                        'it is possible those have changed in the mean time (lazy loading background might have picked them up too)
                        RecentListManager.MergeRecentList(incrementalItem, existingItem)
                    End If

                    RecentListManager.MergeRecentList(endResult, incrementalItem)
                End If

                ' Replaces the item only if it is still existingItem. The result is ignored, and
                ' endResult is returned either way.
                treeCache.TryUpdate(data, endResult, existingItem)
            Else
                'Updating the existing one because there could be concurrent loads. All loads of the other platform will add new entries to the existing list.
                If incrementalItem IsNot Nothing Then
                    'Insert the incremental Data to the data of the new result (only grid list data added after the current list change)
                    Call RecentListManager.MergeRecentList(endResult, incrementalItem)
                End If
                treeCache.TryAdd(data, endResult)
            End If

            Return endResult

        End Function


        Private Shared Sub MergeRecentList(targetItem As RecentListCacheItem, sourceItem As RecentListCacheItem)
            ' Materialized with ToList before adding. Keys already in the target are skipped, but
            ' duplicate keys within the source are all added. Example: target A,B and source B,C,C
            ' give A,B,C,C.
            Dim query = (From p In sourceItem._data Where Not targetItem.Lookup.ContainsKey(p.Key)).ToList

            For Each item In query
                targetItem._data.Add(item)
            Next

            ' The lookup is rebuilt once after adding, so later ContainsKey checks see the new
            ' keys.
            RecentListCacheItem.CreateLookup(targetItem)

        End Sub

    End Class

End Namespace
