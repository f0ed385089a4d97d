Imports System.Windows.Input

Namespace PartControls

    ''' <summary>
    ''' The prepare helpers that the part controls call on their base: cancelling a running prepare,
    ''' the data replacement message, the metadata reload flag and the modal message notices.
    ''' </summary>
    Partial Public MustInherit Class PartControlBase

        ''' <summary>
        ''' Set by a part before MyBase.Prepare when its metadata must be read again (the pivot part
        ''' after a data source change).
        ''' </summary>
        Protected Property ReloadMetadataOnPrepare As Boolean

        ''' <summary>
        ''' Cancels a running prepare or action without waiting for it, as when the view is cleared
        ''' for caching.
        ''' </summary>
        Protected Sub CancelPrepare()
            If Me._lastCancellationTokenSource IsNot Nothing Then
                Me._lastCancellationTokenSource.Cancel()
                Me._lastCancellationTokenSource = Nothing
            End If
        End Sub

        ''' <summary>
        ''' True when the part shows its DataReplacementMessage instead of the data: a part whose
        ''' data is displayed only on a key (DisplayDataOnKey, a virtual key code) while that key is
        ''' not held down.
        ''' </summary>
        Protected Function DisplayDataReplacementMessage() As Boolean
            If Me.Metadata Is Nothing OrElse Me.Metadata.DisplayDataOnKey = 0 OrElse String.IsNullOrEmpty(Me.Metadata.DataReplacementMessage) Then
                Return False
            End If
            Return Not Keyboard.IsKeyDown(KeyInterop.KeyFromVirtualKey(Me.Metadata.DisplayDataOnKey))
        End Function

        ''' <summary>
        ''' Told before a macro shows a modal message box for this part (data edit parts only).
        ''' </summary>
        Public Overridable Sub NotifyModalMessageOpened()
        End Sub

        ''' <summary>
        ''' Told after the modal message box of a macro was closed (data edit parts only).
        ''' </summary>
        Public Overridable Sub NotifyModalMessageClosed()
        End Sub

    End Class

End Namespace
