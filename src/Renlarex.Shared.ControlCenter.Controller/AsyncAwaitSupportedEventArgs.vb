' Event arguments through which handlers register tasks under a lock, so the raiser can afterwards
' await all of them together.
Imports System.Threading.Tasks


Public Class AsyncAwaitSupportedEventArgs
    Inherits EventArgs

    Private ReadOnly _tasks As New List(Of Task)

    Public Sub AddTask(ByVal task As Task)
        SyncLock _tasks
            _tasks.Add(task)
        End SyncLock
    End Sub

    Public Async Function AwaitTasks() As Task
        Await Task.WhenAll(_tasks)
    End Function

End Class
