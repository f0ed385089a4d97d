Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Runs PriveTor.exe the way it is started here: a copy of the build output in a temp folder,
''' a PriveTor.exe.config with a free port and the temp Import/Archiv folders, started by
''' mono-service. A login the database refuses ends the service, so each fixture has its own.
''' </summary>
Public Class ServiceHost
    Implements IDisposable

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "privetor-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Port As Integer
    Private ReadOnly _service As Process
    ' The ERP's config file, which the service writes when it is missing: put back on Dispose.
    Private ReadOnly _configFile As New ErpConfigFile()

    Public Sub New()
        Directory.CreateDirectory(Folder)
        For Each file As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            IO.File.Copy(file, Path.Combine(Folder, Path.GetFileName(file)))
        Next
        Directory.CreateDirectory(ImportFolder)
        Directory.CreateDirectory(Path.Combine(Folder, "Archiv"))

        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Port = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()

        Dim config As String = Path.Combine(Folder, "PriveTor.exe.config")
        IO.File.WriteAllText(config, IO.File.ReadAllText(config) _
            .Replace("value=""48620""", "value=""" & Port & """") _
            .Replace("value=""Import""", "value=""" & ImportFolder & """") _
            .Replace("value=""Archiv""", "value=""" & Path.Combine(Folder, "Archiv") & """"))

        Dim start As New ProcessStartInfo("mono-service", "-l:service.lock -d:. PriveTor.exe") With {
            .WorkingDirectory = Folder, .UseShellExecute = False}
        _service = Process.Start(start)

        ' OnStart waits 12 s before it opens the port.
        Dim deadline As DateTime = DateTime.Now.AddSeconds(60)
        Do Until Listening() OrElse DateTime.Now > deadline
            Thread.Sleep(500)
        Loop
    End Sub

    Public ReadOnly Property ImportFolder As String
        Get
            Return Path.Combine(Folder, "Import")
        End Get
    End Property

    Public Function Log() As String
        Dim file As String = Path.Combine(Folder, "Log", "PriveTor.txt")
        If Not IO.File.Exists(file) Then Return String.Empty
        Using reader As New StreamReader(New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd()
        End Using
    End Function

    Public Function Listening() As Boolean
        Try
            Using client As New TcpClient()
                client.Connect(IPAddress.Loopback, Port)
                Return True
            End Using
        Catch ex As SocketException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim lockFile As String = Path.Combine(Folder, "service.lock")
        Try
            If IO.File.Exists(lockFile) Then
                Dim running As Process = Process.GetProcessById(CInt(IO.File.ReadAllText(lockFile).Trim()))
                running.Kill()
                running.WaitForExit()
            End If
        Catch ex As ArgumentException
        End Try
        If Not _service.HasExited Then _service.Kill()
        _service.WaitForExit()
        _configFile.Restore()
        Directory.Delete(Folder, True)
    End Sub
End Class
