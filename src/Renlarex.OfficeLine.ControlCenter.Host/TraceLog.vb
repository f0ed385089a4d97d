' Supplies a lazily created shared logger and a diagnostic that warns when code runs without a WPF
' or Windows Forms synchronization context. LogUIThreadContext builds a message from caller
' details, the current thread and the current context type. It writes the message only in that
' warning case.
Imports System.Runtime.CompilerServices
Imports System.Text
Imports Renlarex.Core.Logging

Friend Module TraceLog
    Private _logger As ILogger = Nothing

    Private ReadOnly _lockObject As New Object()

    Friend ReadOnly Property Logger As ILogger
        Get
            ' The lock makes concurrent first reads create a single logger.
            SyncLock _lockObject
                If _logger Is Nothing Then
                    _logger = LogManager.GetLogger("OfficeLine", "RealTimeDataHost")
                End If

                Return _logger
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' When the caller omits them, the caller attributes fill in the member name, file path and
    ''' line number of the call site.
    ''' </summary>
    Friend Sub LogUIThreadContext(lger As ILogger, contextInfo As String, <CallerMemberName> Optional ByVal memberName As String = Nothing, <CallerFilePath> Optional ByVal sourcefilePath As String = Nothing _
            , <CallerLineNumber> Optional ByVal sourceLineNumber As Integer = 0)

        Dim isContextNotTaken = False

        Dim msg = New StringBuilder()
        msg.AppendFormat("Current Context Info {0}:{1} ({2}:{3})", memberName, contextInfo, IO.Path.GetFileName(sourcefilePath), sourceLineNumber)
        msg.AppendLine()

        ' add thread info
        Dim t = Threading.Thread.CurrentThread

        ' EmptyAsNull turns an empty name into Nothing so that If substitutes the placeholder. A
        ' thread named "" therefore prints "<name_not_set>", just like an unnamed one.
        msg.AppendFormat("Thread: {0}({1}) ApartmentState: {2} IsThreadPoolThread: {3}", t.ManagedThreadId, If(EmptyAsNull(t.Name), "<name_not_set>"), t.GetApartmentState(), t.IsThreadPoolThread)
        msg.AppendLine()

        ' Windows Forms installs a WindowsFormsSynchronizationContext.

        Dim syncContext = Threading.SynchronizationContext.Current

        msg.Append("SynchronizationContext: ")

        If syncContext Is Nothing Then
            isContextNotTaken = True
            msg.Append("<not_set>")
        Else

            ' A DispatcherSynchronizationContext or WindowsFormsSynchronizationContext counts as
            ' taken. Any other type, or no context at all, triggers the warning; otherwise the
            ' built message is discarded.
            If Not (TypeOf syncContext Is System.Windows.Threading.DispatcherSynchronizationContext OrElse TypeOf syncContext Is System.Windows.Forms.WindowsFormsSynchronizationContext) Then
                isContextNotTaken = True
            End If

            msg.Append(syncContext.GetType().FullName)

        End If


        If isContextNotTaken Then
            ' warn if the SynchronizationContext was not taken
            lger.InContext("ContextInfo").LogWarning(msg.ToString())
        End If

    End Sub
    Private Function EmptyAsNull(ByVal str As String) As String
        If String.IsNullOrEmpty(str) Then
            Return Nothing
        End If

        Return str
    End Function
End Module
