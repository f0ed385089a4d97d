''' <summary>
''' A process-wide cache of items by key, one per name and item type (the part list and the part
''' groups the dialogs share). Items keep the order in which they were first set.
''' </summary>
Public Class NamedMemoryCache(Of T)

    Private Shared ReadOnly _caches As New Dictionary(Of String, NamedMemoryCache(Of T))(StringComparer.Ordinal)

    Private ReadOnly _syncRoot As New Object()
    Private ReadOnly _keys As New List(Of String)()
    Private ReadOnly _items As New Dictionary(Of String, T)(StringComparer.Ordinal)

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The cache of that name, created empty on first use.
    ''' </summary>
    Public Shared Function Create(name As String) As NamedMemoryCache(Of T)
        SyncLock _caches
            Dim cache As NamedMemoryCache(Of T) = Nothing
            If Not _caches.TryGetValue(name, cache) Then
                cache = New NamedMemoryCache(Of T)()
                _caches.Add(name, cache)
                MemoryCache.Register(AddressOf cache.Clear)
            End If
            Return cache
        End SyncLock
    End Function

    Public ReadOnly Property Count As Integer
        Get
            SyncLock _syncRoot
                Return _items.Count
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Adds the item, or replaces the one with the same key (keeping its place).
    ''' </summary>
    Public Sub [Set](key As String, item As T)
        SyncLock _syncRoot
            If Not _items.ContainsKey(key) Then _keys.Add(key)
            _items(key) = item
        End SyncLock
    End Sub

    ''' <summary>
    ''' The item with the key, or Nothing.
    ''' </summary>
    Public Function [Get](key As String) As T
        SyncLock _syncRoot
            Dim item As T = Nothing
            _items.TryGetValue(key, item)
            Return item
        End SyncLock
    End Function

    Public Sub Clear()
        SyncLock _syncRoot
            _keys.Clear()
            _items.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' A snapshot of the items in the order they were added.
    ''' </summary>
    Public ReadOnly Property Items As IList(Of T)
        Get
            SyncLock _syncRoot
                Return _keys.Select(Function(k) _items(k)).ToList()
            End SyncLock
        End Get
    End Property

End Class
