' Event data with a request kind fixed at construction. Cancel, Handled and Value are mutable, so
' a handler can set them and the raiser can read them back.
Namespace [Shared]
Friend Class DataFieldToViewEventArgs
    Inherits EventArgs

#Region "Constructor"

    Public Sub New(fieldType As DataFieldToViewEnum)
        Me.Type = fieldType
    End Sub

#End Region

#Region "Fields"

    Public Type As DataFieldToViewEnum
    Public Cancel As Boolean
    Public Handled As Boolean
    Public Value As String

#End Region
    
End Class

End Namespace
