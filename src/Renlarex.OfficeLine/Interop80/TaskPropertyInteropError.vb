' Serializable exception for interop task property errors, built on OfficeLineException with the
' usual constructor set.
Imports Renlarex.OfficeLine.Shared

Namespace Interop80
<Serializable()> _
Public Class TaskPropertyInteropError
    Inherits OfficeLineException

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub

    Public Sub New(ByVal message As String)
        ' A message-only error always passes the fixed code 1000 to the base.
        MyBase.New(1000, message)
    End Sub

    Protected Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class
End Namespace
