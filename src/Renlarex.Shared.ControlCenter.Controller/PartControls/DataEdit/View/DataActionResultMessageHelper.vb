Imports Renlarex.Core.Data

Namespace PartControls.DataEdit.View

    ''' <summary>
    ''' Checks on the messages of a data action result.
    ''' </summary>
    Friend NotInheritable Class DataActionResultMessageHelper

        ''' <summary>
        ''' True when the message has the given severity.
        ''' </summary>
        Public Shared Function HasSeverityType(message As DataActionResultMessage, severity As DataActionResultMessageSeverity) As Boolean
            Return message.Severity = severity
        End Function

    End Class

End Namespace
