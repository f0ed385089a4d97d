' Exception type for interop errors that is derived from OfficeLineException and marked
' serializable so that it can cross remoting or serialization boundaries.
Imports System.Runtime.Serialization

Namespace Interop71
    <Serializable()>
    Public Class TaskPropertyInteropError
        Inherits OfficeLine.Shared.OfficeLineException

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal message As String, ByVal innerException As Exception)
            MyBase.New(message, innerException)
        End Sub

        Public Sub New(ByVal message As String)
            ' A message-only construction always passes 1000 as the first base argument.
            MyBase.New(1000, message)
        End Sub

        Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
End Namespace
