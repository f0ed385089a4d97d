' Wraps a callback so a caller can run it and learn, through a ByRef flag, whether the handler
' asked to cancel the queue.
Namespace PartControls
Friend Class BusyAction
    Public Property Handler() As ExecuteBusyActionHandler
    Public Sub New(handler As ExecuteBusyActionHandler)
        Me.Handler = handler
    End Sub
    Public Sub ExecuteBusyAction(ByRef cancelQueue As Boolean)
        ' Reset first, so the flag reads False unless the handler sets it.
        cancelQueue = False
        Handler.Invoke(cancelQueue)
    End Sub
    Public Delegate Sub ExecuteBusyActionHandler(ByRef cancelQueue As Boolean)
End Class
End Namespace
