Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading.Tasks
Imports System.Windows
Imports System.Windows.Threading
Imports System.Windows.Controls
Imports Renlarex.Shared.Presentation.Core

Namespace Tools

    ''' <summary>
    ''' Simple class for displaying asynchronous processing in control center
    ''' </summary>
    ''' <remarks>Intented to be refactored when common editor for bussiness parts is implemented</remarks>
    Partial Public Module UIHelper

#Region "Shared Functions"

        ''' <summary>
        ''' If asyncCommand faults or is cancelled, the exception propagates and
        ''' EndAsyncOperationAsync is never called for sender.
        ''' </summary>
        Async Function CancelFromProcessingAsync(sender As FrameworkElement, asyncCommand As Task) As Task
            Await asyncCommand

            Await EndAsyncOperationAsync(sender)
        End Function

#End Region

    End Module

End Namespace
