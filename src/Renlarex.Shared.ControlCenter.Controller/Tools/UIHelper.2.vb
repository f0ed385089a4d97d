Imports System.Reflection
Imports System.Runtime.ExceptionServices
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
        ''' If asyncCommand faults or is cancelled, EndAsyncOperationAsync is still
        ''' called for sender and the exception then propagates.
        ''' </summary>
        Async Function CancelFromProcessingAsync(sender As FrameworkElement, asyncCommand As Task) As Task
            Dim caught As ExceptionDispatchInfo = Nothing
            Try
                Await asyncCommand
            Catch ex As Exception
                caught = ExceptionDispatchInfo.Capture(ex)
            End Try

            Await EndAsyncOperationAsync(sender)
            If caught IsNot Nothing Then caught.Throw()
        End Function

#End Region

    End Module

End Namespace
