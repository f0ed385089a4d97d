' Four plain event-data classes built only from public fields, with default constructors. Because
' the object is shared between raiser and handlers, a handler can write results into it, such as
' Value, for the raiser to read.
Namespace [Shared]
Friend Class GetValueFromModelEventArgs
    Inherits System.EventArgs

    Public FieldName As String
    Public UseCurrentCulture As Boolean
    ''' <summary>
    ''' Nothing until assigned, so a raiser can see that no handler supplied a value.
    ''' </summary>
    Public Value As String
End Class

Friend Class ShowExceptionEventArgs
    Inherits System.EventArgs

    Public UserFriendlyMessage As String
    Public Ex As Exception
End Class

Friend Class ShowFailureEventArgs
    Inherits System.EventArgs

    Public Severity As Renlarex.Core.Data.DataActionResultMessageSeverity
    Public Message As String
    Public FieldnameRef As String
    Public DetailText As String
End Class

Friend Class ResolveMessageContextEventArgs
    Inherits System.EventArgs

    Public Context As String
    Public SubPartTitle As String
    Public FieldTitle As String
End Class

End Namespace
