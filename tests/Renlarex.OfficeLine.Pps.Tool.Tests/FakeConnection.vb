Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Runtime.Serialization
Imports Renlarex.Core.Tools
Imports Renlarex.OfficeLine.Data

''' <summary>
''' A main-device connection without a server: the test's subclass answers CreateCommand, each
''' command a fake from <see cref="Fakes.Fake"/>. Also compiled by the Ressourcenliste tests.
''' </summary>
Friend MustInherit Class FakeConnection
    Inherits GenericConnection

    Protected Sub New()
        MyBase.New(Nothing)
    End Sub

    Public Overrides Sub Open(namePasswordCredential As NamePasswordCredential)
    End Sub
    Public Overrides Sub Close()
    End Sub
    Public Overrides ReadOnly Property IsConnected As Boolean
    Public Overrides ReadOnly Property LastErrorNumber As GenericConnectionError
    Protected Overrides Sub BeginTransactionHandler()
    End Sub
    Protected Overrides Sub RollbackTransactionHandler()
    End Sub
    Protected Overrides Sub CommitTransactionHandler()
    End Sub
    Public Overrides Function GetParameterPlaceholder(fieldName As String) As String
        Return "@" & fieldName
    End Function
End Class

''' <summary>Interfaces answered by a function of the member's name and arguments, and objects made without their constructor.</summary>
Friend Module Fakes

    Private NotInheritable Class Proxy
        Inherits RealProxy
        Private ReadOnly _answer As Func(Of String, Object(), Object)

        Public Sub New(type As Type, answer As Func(Of String, Object(), Object))
            MyBase.New(type)
            _answer = answer
        End Sub

        Public Overrides Function Invoke(msg As IMessage) As IMessage
            Dim c = DirectCast(msg, IMethodCallMessage)
            Return New ReturnMessage(_answer(c.MethodName, c.InArgs), Nothing, 0, c.LogicalCallContext, c)
        End Function
    End Class

    Public Function Fake(Of T)(answer As Func(Of String, Object(), Object)) As T
        Return DirectCast(New Proxy(GetType(T), answer).GetTransparentProxy(), T)
    End Function

    Public Function Uninitialized(Of T)() As T
        Dim item = DirectCast(FormatterServices.GetUninitializedObject(GetType(T)), T)
        GC.SuppressFinalize(item)
        Return item
    End Function

End Module
