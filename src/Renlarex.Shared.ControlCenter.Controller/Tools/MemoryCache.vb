''' <summary>
''' All named memory caches of the process: the host empties them when it closes.
''' </summary>
Public NotInheritable Class MemoryCache

    Private Shared ReadOnly _clearActions As New List(Of Action)()

    Private Sub New()
    End Sub

    Friend Shared Sub Register(clearAction As Action)
        SyncLock _clearActions
            _clearActions.Add(clearAction)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Removes the items of every named cache.
    ''' </summary>
    Public Shared Sub Clear()
        SyncLock _clearActions
            For Each clearAction In _clearActions
                clearAction()
            Next
        End SyncLock
    End Sub

End Class
