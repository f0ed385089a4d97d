' Creates one shared logger on first use, under a lock. Logs exception text plus a caller frame
' when normal-level tracing is on.
Imports Renlarex.Core.Logging

Friend Module TraceLog

	Private _logger As ILogger = Nothing
	Private ReadOnly _lockObject As New Object

	Friend ReadOnly Property Logger() As ILogger
		Get
			SyncLock _lockObject
				If _logger Is Nothing Then
					_logger = LogManager.GetLogger("RealTimeData", "Client")
				End If
				Return _logger
			End SyncLock
		End Get
	End Property

	Public Sub LogError(ByVal ex As Exception)
		If ex Is Nothing Then Return
		If (Logger.ShouldTrace(LoggingLevel.Normal)) Then
			' Frame 0 is LogError itself, so frame 2 is the caller of LogError's caller.
			Logger.Error(ex.ToString & System.Environment.NewLine & "SOURCE: " & New System.Diagnostics.StackTrace(0, True).GetFrame(2).ToString())
		End If
	End Sub


End Module
