''' <summary>
''' Thrown when a call needs the server connection (the SData client core) and it is not
''' initialized; callers tell it from a failed call by its type.
''' </summary>
<Serializable()>
Public Class SDataClientException
    Inherits Exception

    Public Sub New(message As String)
        MyBase.New(message)
    End Sub

    Protected Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

End Class
