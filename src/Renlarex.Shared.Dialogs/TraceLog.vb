' Holds one lazily created logger for the dialogs area, plus thin helpers that build a message
' with String.Format and pass it to the matching level of the logger they are given. Callers read
' Logger, then hand it to these helpers.
Imports Renlarex.Core.Logging

Friend Module TraceLog

    ''' <summary>
    ''' Stays Nothing until Logger is first read.
    ''' </summary>
    Private _logger As ILogger = Nothing
    Private ReadOnly _lockObject As New Object

    Friend ReadOnly Property Logger() As ILogger
        Get
            ' The lock makes check-and-create atomic, so concurrent first reads share one
            ' instance.
            SyncLock (_lockObject)
                If _logger Is Nothing Then _logger = LogManager.GetLogger("OfficeLine", "Dialogs")
                Return _logger
            End SyncLock
        End Get
    End Property


    ''' <summary>
    ''' String.Format throws FormatException if a placeholder index exceeds the supplied arguments.
    ''' </summary>
    Friend Sub CriticalFormat(ByRef logger As ILogger, ByVal message As String, ByVal ParamArray args() As Object)
        logger.Critical(String.Format(message, args))
    End Sub

    ''' <summary>
    ''' Debug messages are written at Verbose level, as are DebugFormat and VerboseFormat.
    ''' </summary>
    Friend Sub Debug(ByRef logger As ILogger, ByVal message As String)
        logger.Verbose(message)
    End Sub

    Friend Sub DebugFormat(ByRef logger As ILogger, ByVal message As String, ByVal ParamArray args() As Object)
        logger.Verbose(String.Format(message, args))
    End Sub

    Friend Sub ErrorFormat(ByRef logger As ILogger, ByVal message As String, ByVal ParamArray args() As Object)
        logger.[Error](String.Format(message, args))
    End Sub

    Friend Sub InformationFormat(ByRef logger As ILogger, ByVal message As String, ByVal ParamArray args() As Object)
        logger.Information(String.Format(message, args))
    End Sub

    Friend Sub VerboseFormat(ByRef logger As ILogger, ByVal message As String, ByVal ParamArray args() As Object)
        logger.Verbose(String.Format(message, args))
    End Sub


    Friend Sub WarningFormat(ByRef logger As ILogger, ByVal message As String, ByVal ParamArray args() As Object)
        logger.Warning(String.Format(message, args))
    End Sub

End Module
