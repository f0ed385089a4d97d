' Maps list names to recent lists within one part, using a thread-safe dictionary. The add, get
' and update wrappers let RecentListCache.AddOrUpdateItem replace a list by compare-and-swap, and
' enumeration yields the stored lists.
Imports System.Collections.Concurrent
Imports System.Collections.Generic

Namespace [Shared].RecentList
    Friend Class RecentListCacheResource
        Implements IEnumerable(Of RecentListCacheItem)

        Private ReadOnly _lists As ConcurrentDictionary(Of String, RecentListCacheItem)

        Friend Sub New()
            _lists = New ConcurrentDictionary(Of String, RecentListCacheItem)
        End Sub

        ''' <summary>
        ''' The value function may run more than once under contention, but only one result is kept.
        ''' </summary>
        Friend Function GetOrAddItem(key As String, valueFunction As Func(Of String, RecentListCacheItem)) As RecentListCacheItem
            Return _lists.GetOrAdd(key, valueFunction)

        End Function

        ''' <summary>
        ''' Returns Nothing for an unknown name; AddOrUpdateItem uses that to choose between adding
        ''' and updating.
        ''' </summary>
        Friend Function TryGetItem(name As String) As RecentListCacheItem
            Dim SearchItemList As RecentListCacheItem = Nothing
            If _lists.TryGetValue(name, SearchItemList) Then
                Return SearchItemList
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Succeeds only while comparisonItem is still the stored item. RecentListCacheItem does
        ''' not override Equals, so this is a reference check.
        ''' </summary>
        Friend Function TryUpdate(key As String, newItem As RecentListCacheItem, comparisonItem As RecentListCacheItem) As Boolean
            Return _lists.TryUpdate(key, newItem, comparisonItem)
        End Function

        ''' <summary>
        ''' Returns False if the name exists already, for example when another thread added it
        ''' first.
        ''' </summary>
        Friend Function TryAdd(key As String, newItem As RecentListCacheItem) As Boolean
            Return _lists.TryAdd(key, newItem)
        End Function

        Friend Sub Clear()
            _lists.Clear()
        End Sub


        ''' <summary>
        ''' Enumerates a snapshot of the dictionary's values taken at the time of the call.
        ''' </summary>
        Function GetEnumerator() As IEnumerator(Of RecentListCacheItem) Implements IEnumerable(Of RecentListCacheItem).GetEnumerator
            Return _lists.Values.GetEnumerator()
        End Function

        Private Function IEnumerable_GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _lists.Values.GetEnumerator()
        End Function
    End Class
End Namespace
