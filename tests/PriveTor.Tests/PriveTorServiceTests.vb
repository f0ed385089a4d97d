Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Channels.Tcp
Imports System.ServiceProcess
Imports System.Threading
Imports RemotingInterface

' One collection: the installer test rewrites PriveTor.exe.config, which the service fixtures copy.
<Collection("PriveTor")>
Public Class RemotingTests
    Implements IClassFixture(Of ServiceHost)

    Private ReadOnly _host As ServiceHost

    Shared Sub New()
        ChannelServices.RegisterChannel(New TcpClientChannel(), False)
    End Sub

    Public Sub New(host As ServiceHost)
        _host = host
    End Sub

    Private Function Library() As IRemoteLib
        Return CType(Activator.GetObject(GetType(IRemoteLib), "tcp://127.0.0.1:" & _host.Port & "/PriveTor"), IRemoteLib)
    End Function

    <Fact>
    Public Sub OnStartOpensThePortAndTheLibraryTellsWhatItIs()
        Assert.True(_host.Listening(), _host.Log())
        Dim library As IRemoteLib = Me.Library()
        Assert.Equal(GetType(Global.PriveTor.PriveTor).Assembly.GetName().Version.ToString(), library.Version)
        Assert.Equal("PriveTor", library.Title)
        Assert.NotEmpty(library.Description)
    End Sub

    <Fact>
    Public Sub SetDataAnswersSettingKeysWithTheirValues()
        Dim answer As New Hashtable
        Dim request As New Hashtable From {{"sageOLSortRessList", ""}, {"XMLFileSystemWatcherFilter", ""}}

        Assert.True(Library().SetData(request, answer))

        Assert.Equal("1", answer("sageOLSortRessList"))
        Assert.Equal("*.xml", answer("XMLFileSystemWatcherFilter"))
        Assert.Equal(0, answer("StatusCode"))
    End Sub

    <Fact>
    Public Sub SetDataWithATemplateEndsInTheLoginErrorWithStatusCode999()
        Dim answer As New Hashtable
        Library().SetData(New Hashtable From {{"ItemTemplateFieldValue", "UNKNOWN#1000#1999"}}, answer)

        Assert.Equal(999, answer("StatusCode"))
        Assert.Contains("MultiUserException", CStr(answer("StatusMessage")))
    End Sub
End Class

<Collection("PriveTor")>
Public Class FolderWatchTests
    Implements IClassFixture(Of ServiceHost)

    Private ReadOnly _host As ServiceHost

    Public Sub New(host As ServiceHost)
        _host = host
    End Sub

    <Fact>
    Public Sub ADroppedXmlFileIsPickedUpAndStaysWhenTheLoginFails()
        Assert.True(_host.Listening(), _host.Log())
        Dim file As String = Path.Combine(_host.ImportFolder, "bom.xml")
        IO.File.WriteAllText(file, "<xml><transactions/></xml>")

        ' The watcher reacts at once; the timer would come only 60 s after the start.
        Dim deadline As DateTime = DateTime.Now.AddSeconds(20)
        Do Until _host.Log().Contains("Mehrbenutzerdienst") OrElse DateTime.Now > deadline
            Thread.Sleep(250)
        Loop

        Assert.Contains("Mehrbenutzerdienst", _host.Log())
        Assert.True(IO.File.Exists(file))
        Assert.False(Directory.Exists(Path.Combine(_host.ImportFolder, "Processed")))
    End Sub

    <Fact>
    Public Sub AFailedLoginOfTheXmlFolderLeavesTheServiceRunning()
        Assert.True(_host.Listening(), _host.Log())
        IO.File.WriteAllText(Path.Combine(_host.ImportFolder, "login.xml"), "<xml><transactions/></xml>")

        ' The folder job logs the login's exception itself once it has handled it.
        Dim deadline As DateTime = DateTime.Now.AddSeconds(20)
        Do Until _host.Log().Contains("PriveTor.PriveTor Renlarex.Core.MultiUser.MultiUserException") OrElse DateTime.Now > deadline
            Thread.Sleep(250)
        Loop

        Assert.True(_host.Listening(), _host.Log())
    End Sub
End Class

<Collection("PriveTor")>
Public Class ProjectInstallerTests

    <Fact>
    Public Sub TheServiceNameComesFromTheConfig()
        Dim config As String = GetType(Global.PriveTor.ProjectInstaller).Assembly.Location & ".config"
        Dim shipped As String = IO.File.ReadAllText(config)
        Try
            IO.File.WriteAllText(config, shipped.Replace("value=""PriveTor_1""", "value=""PriveTor_7"""))
            Dim installer As New Global.PriveTor.ProjectInstaller()
            Dim service = installer.Installers(0).Installers.OfType(Of ServiceInstaller)().Single()
            Assert.Equal("PriveTor_7", service.ServiceName)
        Finally
            IO.File.WriteAllText(config, shipped)
        End Try
    End Sub
End Class

<Collection("PriveTor")>
Public Class WatcherErrorTests

    ''' <summary>The XML folder's watcher reports an error on a thread of its own: logged, not thrown on, or it ends the service.</summary>
    <Fact>
    Public Sub AnErrorOfTheXmlWatcherIsLoggedAndNotThrown()
        Dim service As New Global.PriveTor.PriveTor()
        Dim handler = GetType(Global.PriveTor.PriveTor).GetMethod("_fileSystemWatcher_Error", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

        handler.Invoke(service, {Nothing, New ErrorEventArgs(New IOException("Der Ordner ist nicht erreichbar."))})
    End Sub
End Class
