Imports System.Diagnostics
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports RemotingInterface

' In the collection of the tests that expect no multi-user service, so it never runs beside them.
<Collection("PriveTor")>
Public Class LicenceCheckTests

    Private Const LicenceRefused As String = "Die Lizenz ist ungültig oder beschädigt."

    Shared Sub New()
        ChannelServices.RegisterChannel(New TcpClientChannel("LicenceCheckTests", Nothing), False)
    End Sub

    ''' <summary>
    ''' With the shipped OfficeLine.Config in the common application data folder and the
    ''' multi-user service stand-in on the shipped remote registry, the login runs on to the
    ''' licence check, which refuses it. The per-user settings folder is a new, empty one.
    ''' The config file and the folder variable are put back as they were, the stand-in stopped.
    ''' </summary>
    <Fact>
    Public Sub TheLoginOfTheShippedConfigurationIsRefusedAtTheLicenceCheck()
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim config As New ErpConfigFile()
        Dim configFile As String = config.Path
        Dim userFolderBefore As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Dim userFolder As String = Path.Combine(Path.GetTempPath(), "licence-" & Guid.NewGuid().ToString("N"))
        Dim service As Process = Nothing
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(configFile))
            File.Copy(Path.Combine(bin, "OfficeLine.Config"), configFile, True)
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", userFolder)

            service = Process.Start(New ProcessStartInfo("mono", "MultiUserService.exe RemoteRegistry.txt") With {
                .WorkingDirectory = bin, .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            ' The first line comes once the port is bound; a port already taken ends the stand-in.
            Dim started As String = service.StandardOutput.ReadLine()
            If started Is Nothing Then Assert.Fail("The multi-user service stand-in did not start: " & service.StandardError.ReadToEnd())

            ' The login as PriveTor does it, in this process.
            Dim core As New RemotingLibrary.sageOLApplicationHandler()
            Dim refused As Exception = Assert.ThrowsAny(Of Exception)(Function() core.LoginHandler.Login())
            Assert.Equal(LicenceRefused, refused.Message)

            ' A remote call that needs the login, in the service.
            Using host As New ServiceHost()
                Assert.True(host.Listening(), host.Log())
                Dim library = CType(Activator.GetObject(GetType(IRemoteLib), "tcp://127.0.0.1:" & host.Port & "/PriveTor"), IRemoteLib)
                Dim answer As New Hashtable
                library.SetData(New Hashtable From {{"ItemTemplateFieldValue", "UNKNOWN#1000#1999"}}, answer)

                Assert.Equal(999, answer("StatusCode"))
                Assert.Contains(LicenceRefused, CStr(answer("StatusMessage")))
            End Using
        Finally
            If service IsNot Nothing Then
                If Not service.HasExited Then service.Kill()
                service.WaitForExit()
            End If
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", userFolderBefore)
            config.Restore()
            If Directory.Exists(userFolder) Then Directory.Delete(userFolder, True)
        End Try
    End Sub
End Class
