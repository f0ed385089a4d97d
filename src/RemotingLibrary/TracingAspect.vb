Imports System.Runtime.Remoting.Messaging

''' <summary>
''' Message sink that TracingProperty puts in front of each object of a class marked
''' &lt;Tracing&gt;: every call is written to the trace log, then handed on to the next sink.
''' </summary>
Public Class TracingAspect
    Implements IMessageSink

    Private ReadOnly _nextSink As IMessageSink

    Public Sub New(ByVal nextSink As IMessageSink)
        _nextSink = nextSink
    End Sub

    Public ReadOnly Property NextSink As IMessageSink Implements IMessageSink.NextSink
        Get
            Return _nextSink
        End Get
    End Property

    Public Function SyncProcessMessage(ByVal msg As IMessage) As IMessage Implements IMessageSink.SyncProcessMessage
        Dim methodCall As IMethodCallMessage = TryCast(msg, IMethodCallMessage)
        If methodCall IsNot Nothing Then
            sageOLApplicationHandler._logger.Trace("{0}.{1}", methodCall.TypeName, methodCall.MethodName)
        End If
        Return _nextSink.SyncProcessMessage(msg)
    End Function

    Public Function AsyncProcessMessage(ByVal msg As IMessage, ByVal replySink As IMessageSink) As IMessageCtrl Implements IMessageSink.AsyncProcessMessage
        Return _nextSink.AsyncProcessMessage(msg, replySink)
    End Function
End Class
