Imports System.Threading

Namespace PartControls.DataEdit

    ''' <summary>
    ''' Actions a data edit dialog runs when it is shown, one after the other, each awaited before
    ''' the next starts.
    ''' </summary>
    Friend Class WaitingTaskCollection
        Inherits List(Of Func(Of CancellationToken, Task))

        Public Async Function ExecuteAsync(cancellationToken As CancellationToken) As Task
            For Each action In Me
                Await action(cancellationToken)
            Next
        End Function

    End Class

End Namespace
