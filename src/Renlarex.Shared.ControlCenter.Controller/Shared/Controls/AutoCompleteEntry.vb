Namespace [Shared].Controls

    ''' <summary>
    ''' One suggestion row of the auto-complete list: the text that goes into the control, the columns
    ''' shown for it, its key values and the locator of the matched record.
    ''' </summary>
    Public Class AutoCompleteEntry

        Public Sub New(controlContent As String, displayColumns As List(Of String), keyValues As String())
            Me.ControlContent = controlContent
            Me.DisplayColumns = If(displayColumns, New List(Of String)())
            Me.KeyValues = keyValues
        End Sub

        Public ReadOnly Property ControlContent As String
        Public ReadOnly Property DisplayColumns As List(Of String)
        Public ReadOnly Property KeyValues As String()
        Public Property LokatorKuerzel As String = String.Empty
        Public Property LokatorWert As String = String.Empty

    End Class

End Namespace
