''' <summary>
''' Wird intern verwendet, um Exceptions an zentraler Stelle auszulösen.
''' </summary>
''' 
Friend NotInheritable Class DialogExceptionMananger
    Private Sub New()
    End Sub


    ''' <summary>
    ''' Logs the exception and hands back the same instance, so callers write Throw
    ''' DialogExceptionMananger.X(...) and each thrown exception is logged when it is created.
    ''' </summary>
    Private Shared Function TraceException(ex As Exception) As Exception
        ' The text goes in as an argument, so braces in it are logged as they are.
        TraceLog.ErrorFormat(TraceLog.Logger, "Renlarex.Shared.Dialogs: {0}", ex.ToString())
        Return ex
    End Function


    ''' <summary>
    ''' Plain Exception for failures that fit no argument category.
    ''' </summary>
    Friend Shared Function General(message As String) As Exception
        Return TraceException(New Exception(message))
    End Function

    Friend Shared Function ArgumentNull(parameterName As String) As ArgumentNullException
        ' The DirectCast cannot fail because TraceException returns the instance it was given.
        Return DirectCast(TraceException(New ArgumentNullException(parameterName)), ArgumentNullException)
    End Function

    Friend Shared Function Argument(message As String) As ArgumentException
        Return DirectCast(TraceException(New ArgumentException(message)), ArgumentException)
    End Function

    Friend Shared Function Argument(message As String, parameterName As String) As ArgumentException
        Return DirectCast(TraceException(New ArgumentException(message, parameterName)), ArgumentException)
    End Function

    ''' <summary>
    ''' Argument order follows ArgumentOutOfRangeException: parameter name, offending value,
    ''' message.
    ''' </summary>
    Friend Shared Function ArgumentOutOfRange(parameterName As String, actualValue As Object, message As String) As ArgumentOutOfRangeException
        Return DirectCast(TraceException(New ArgumentOutOfRangeException(parameterName, actualValue, message)), ArgumentOutOfRangeException)
    End Function
End Class
