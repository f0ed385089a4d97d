' Caches recent lists in two thread-safe levels: a resource or part name maps to a
' RecentListCacheResource, which maps list names to RecentListCacheItem objects. AddOrUpdateItem
' writes through both levels. GetRecentLists reads one part or all of them, and enumerating the
' cache yields the resources themselves.
Imports System.Collections.Concurrent
Imports System.Collections.Generic

Namespace [Shared].RecentList
    Friend Class RecentListCache
        Implements IEnumerable(Of RecentListCacheResource)

        Private ReadOnly _resourceList As ConcurrentDictionary(Of String, RecentListCacheResource)

        Friend Sub New()
            _resourceList = New ConcurrentDictionary(Of String, RecentListCacheResource)
        End Sub

        Friend Function GetOrAddResource(name As String) As RecentListCacheResource
            ' Under contention, the factory may build more than one resource, but only one of them
            ' is stored and returned.
            Return _resourceList.GetOrAdd(name, Function(key) New RecentListCacheResource())
        End Function

        ''' <summary>
        ''' Stores the list under its part and name, in place of a list already there, and marks
        ''' whether it was read from the server; the stored list is returned.
        ''' </summary>
        Friend Function AddOrUpdateItem(item As RecentListCacheItem, isReadFromServer As Boolean) As RecentListCacheItem
            item.IsReadFromServer = isReadFromServer
            Dim resource = GetOrAddResource(item.Resource)
            ' A compare-and-swap loop. If another thread adds or replaces the list between the
            ' read and the write, the attempt fails and the loop runs again, so the last writer
            ' wins.
            Do
                Dim current = resource.TryGetItem(item.Name)
                If current Is Nothing Then
                    If resource.TryAdd(item.Name, item) Then Return item
                ElseIf resource.TryUpdate(item.Name, item, current) Then
                    Return item
                End If
            Loop
        End Function

        Public Function GetRecentLists(Optional ByVal partName As String = Nothing) As IEnumerable(Of RecentListCacheItem)
            If partName IsNot Nothing Then
                ' Returns the live resource, not a copy, and asking for an unknown part adds an
                ' empty entry for it.
                Return GetOrAddResource(partName)
            Else
                ' Without a part, the items of every resource are copied into a new list.
                Dim listOfLists = New List(Of RecentListCacheItem)
                For Each resourceList In _resourceList.Values
                    listOfLists.AddRange(resourceList)
                Next
                Return listOfLists
            End If
        End Function

        Friend Sub Clear()
            ' Resources handed out earlier stay usable but are no longer part of the cache.
            _resourceList.Clear()
        End Sub

        Function IEnumerable_GetEnumerator() As IEnumerator(Of RecentListCacheResource) Implements IEnumerable(Of RecentListCacheResource).GetEnumerator
            Return _resourceList.Values.GetEnumerator()
        End Function

        Function GetEnumerator() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return _resourceList.Values.GetEnumerator()
        End Function
    End Class
End Namespace
