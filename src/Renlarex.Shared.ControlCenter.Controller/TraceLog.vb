' Supplies a single lazily created logger and a diagnostic that describes the calling thread and
' synchronization context. LogUIThreadContext formats the caller, thread and context into one
' message. It logs that message as a warning when no context is set or the context belongs to
' neither WPF nor Windows Forms; otherwise it logs it verbosely, but only when a machine-wide
' setting enables it. That setting is read from the registry once and cached for the process.
#Region " Imports "

Imports System.IO
Imports System.Text
Imports Microsoft.Win32
Imports Renlarex.Core.Logging
Imports System.Runtime.CompilerServices

#End Region

Friend Module TraceLog
#Region " Management & Debug Variables "

    Private _logger As ILogger = Nothing
    Private ReadOnly _lockObject As New Object
    Private _logUIThreadContext As Boolean?

#End Region

#Region "Internal Properties"

    ''' <summary>
    ''' Creation happens under the lock, so concurrent first calls still receive the same logger
    ''' instance.
    ''' </summary>
    Friend ReadOnly Property Logger As ILogger
        Get
            SyncLock _lockObject
                If _logger Is Nothing Then
                    _logger = LogManager.GetLogger("RealTimeData", "Client")
                End If
                Return _logger
            End SyncLock
        End Get
    End Property

#End Region

#Region "Internal Methods"

    ''' <summary>
    ''' memberName, sourcefilePath and sourceLineNumber are filled in from the call site. Only the
    ''' file name, not its full path, goes into the message.
    ''' </summary>
    Friend Sub LogUIThreadContext(
        lger As ILogger, contextInfo As String,
        <CallerMemberName> Optional memberName As String = Nothing,
        <CallerFilePath> Optional sourcefilePath As String = Nothing,
        <CallerLineNumber> Optional sourceLineNumber As Integer = 0)

        Dim hasUnexpectedContext As Boolean = False
        Dim msg As New StringBuilder()

        msg.AppendFormat("Current Context Info {0}:{1} ({2}:{3})",
                         memberName, contextInfo, Path.GetFileName(sourcefilePath), sourceLineNumber)
        msg.AppendLine()

        ' Thread context
        Dim t As Threading.Thread = Threading.Thread.CurrentThread
        msg.AppendFormat("Thread: {0}({1}) ApartmentState: {2} IsThreadPoolThread: {3}",
                         t.ManagedThreadId, If(EmptyAsNull(t.Name), "<name_not_set>"), t.GetApartmentState(), t.IsThreadPoolThread)
        msg.AppendLine()

        ' SynchronizationContext
        Dim c As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        msg.Append("SynchronizationContext: ")
        If c Is Nothing Then
            hasUnexpectedContext = True
            msg.Append("<not_set>")
        Else
            ' Any context other than the WPF dispatcher context or the Windows Forms context
            ' counts as unexpected, for example the base SynchronizationContext type.
            If Not TypeOf c Is Windows.Threading.DispatcherSynchronizationContext _
                AndAlso Not TypeOf c Is Windows.Forms.WindowsFormsSynchronizationContext Then
                hasUnexpectedContext = True
            End If
            msg.Append(c.GetType().FullName)
        End If

        ' LOG
        If hasUnexpectedContext Then
            lger.InContext("ContextInfo").LogWarning(msg.ToString())
        ElseIf ShouldLogUIThreadContext() Then
            lger.InContext("ContextInfo").LogVerbose(msg.ToString())
        End If
    End Sub


#End Region

#Region "Private Methods"

    Private Function EmptyAsNull(str As String) As String
        If String.IsNullOrEmpty(str) Then Return Nothing Else Return str
    End Function

    ''' <summary>
    ''' The first call reads an integer value under HKEY_LOCAL_MACHINE. A missing key, a read error
    ''' or a value of 0 caches False; any other number caches True. Later calls reuse the cached
    ''' result.
    ''' </summary>
    Private Function ShouldLogUIThreadContext() As Boolean
        If _logUIThreadContext Is Nothing Then
            Try
                Using key As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\\Sage\\Office Line\\MetadataOptions")
                    If key Is Nothing Then
                        _logUIThreadContext = False
                        ' Exit Function returns the default False, which matches the value just
                        ' cached.
                        Exit Function
                    End If
                    Dim value As Integer = CInt(key.GetValue("LogUIThreadContext", 0))
                    _logUIThreadContext = (value <> 0)
                End Using
            Catch
                _logUIThreadContext = False
            End Try

        End If
        Return CBool(_logUIThreadContext)
    End Function

#End Region

End Module
