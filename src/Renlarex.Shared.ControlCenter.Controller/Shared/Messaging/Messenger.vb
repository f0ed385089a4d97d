''' <summary>
''' The message bus between the parts and the application view: a part sends a message, and
''' every recipient registered for that message type receives it on the sender's thread.
''' </summary>
Public Class Messenger

    Private Shared ReadOnly _default As New Messenger()

    Private ReadOnly _syncRoot As New Object()
    Private ReadOnly _recipients As New List(Of Tuple(Of Object, Type, [Delegate]))()

    Public Shared ReadOnly Property [Default] As Messenger
        Get
            Return _default
        End Get
    End Property

    Public Sub Register(Of TMessage)(recipient As Object, action As Action(Of TMessage))
        SyncLock _syncRoot
            _recipients.Add(Tuple.Create(recipient, GetType(TMessage), CType(action, [Delegate])))
        End SyncLock
    End Sub

    Public Sub Unregister(recipient As Object)
        SyncLock _syncRoot
            _recipients.RemoveAll(Function(r) r.Item1 Is recipient)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Hands the message to the recipients registered for its type (or a base type of it).
    ''' </summary>
    Public Sub Send(Of TMessage)(message As TMessage)
        Dim targets As List(Of Tuple(Of Object, Type, [Delegate]))
        SyncLock _syncRoot
            targets = _recipients.Where(Function(r) r.Item2.IsAssignableFrom(message.GetType())).ToList()
        End SyncLock
        For Each target In targets
            target.Item3.DynamicInvoke(message)
        Next
    End Sub

End Class

''' <summary>
''' The search text typed in the application view, for all parts.
''' </summary>
Public Class AppViewChangedSearchDataMessage
    Public Property SearchText As String
End Class

''' <summary>
''' A part whose configuration can not be changed by the user.
''' </summary>
Public Class AppViewReadonlyPartsMessage
    Public Property Metadata As Renlarex.Shared.RealTimeData.Common.Part
End Class

''' <summary>
''' A part whose configuration changed.
''' </summary>
Public Class AppViewChangedPartMessage
    Public Property Metadata As Renlarex.Shared.RealTimeData.Common.Part
End Class

''' <summary>
''' A part whose configuration was saved.
''' </summary>
Public Class AppViewSavedPartMessage
    Public Property Metadata As Renlarex.Shared.RealTimeData.Common.Part
End Class

''' <summary>
''' Asks the parts to update after a recent list changed. Every part takes it; the listener
''' mapping of a part names the other message types it updates on.
''' </summary>
Public Class CascadeUpdateRecentListMessage

    ''' <summary>
    ''' True when the mapping (listener type to the sender types it stands for) names the
    ''' message type, as listener or as one of its senders.
    ''' </summary>
    Public Shared Function IsCascadeMessageSenderMatch(messageType As Type, mapping As IDictionary(Of Type, Type())) As Boolean
        If mapping Is Nothing Then Return False
        Return mapping.Any(Function(m) m.Key Is messageType OrElse (m.Value IsNot Nothing AndAlso m.Value.Contains(messageType)))
    End Function

End Class
