Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading.Tasks
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.RealTimeData.Common

''' <summary>
''' What a part's prepare loads (LoadData of the chart, pivot and link parts, the metadata reload): the
''' request the part builds goes through the SData client (027) to the app server, here a listener on
''' 127.0.0.1. The part controls themselves are WPF controls and do not run here.
''' </summary>
Public Class PartDataSourceTests
    Implements IDisposable

    Private ReadOnly _listener As New HttpListener()
    Private ReadOnly _context As ApplicationContext

    Public Sub New()
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        _listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        _listener.Start()
        Dim server As New AppServerContext() With {.Endpoint = "http://127.0.0.1:" & port & "/sdata", .Application = "ol", .DataSet = "db",
            .Credential = New SecureCredential(New NamePasswordCredential("anna", "geheim"))}
        _context = New ApplicationContext() With {.ApplicationId = "CC", .Token = "T1", .CurrentUser = "anna", .DatabaseName = "db", .MandantId = 1,
            .Languages = {"de"}, .Includes = New String() {}, .ApplicationDate = New Date(2026, 12, 1), .ApplicationYear = 2026, .ServerInfo = server}
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Close()
    End Sub

    ''' <summary>
    ''' Answers the client's schema requests and then one call with the given JSON; gives that call's
    ''' URL and request body.
    ''' </summary>
    Private Function ServeOneCall(json As String) As Task(Of String())
        Return Task.Run(Function()
                            Do
                                Dim ctx = _listener.GetContext()
                                Dim isSchema = ctx.Request.Url.AbsolutePath.EndsWith("/$schema")
                                Dim made = If(isSchema, Nothing, {ctx.Request.Url.OriginalString, New StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd()})
                                Dim bytes = Encoding.UTF8.GetBytes(If(isSchema, "<schema version=""7""/>", json))
                                ctx.Response.ContentType = If(isSchema, "application/xml", "application/json")
                                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                                ctx.Response.Close()
                                If Not isSchema Then Return made
                            Loop
                        End Function)
    End Function

    <Fact>
    Public Sub PreparedRequestReachesTheDataSourceThroughTheClient()
        Dim serve = ServeOneCall("{""NeedsSingleRefresh"":true}")
        Dim core = CoreFactory.GetCore()
        core.Initialize(_context)
        Dim part As New ListPart() With {.Name = "Umsatz"}
        part.Fields.Add(New ListPartField() With {.Name = "Kunde"})

        Dim request = PartHelper.BuildRequestParams(part, 100, Nothing, "Umsatz.Quelle", True, Nothing, Nothing, False, Function(f) True)
        Dim result = core.GetDataFromPart(part.KeyValue, "Umsatz.Quelle", request, False, _context)

        Assert.True(serve.Wait(10000))
        Assert.EndsWith("/sdata/ol/ControlCenterData/db/$service/GetDataFromPart", serve.Result(0))
        Assert.Contains("""IgnoreHighResourcesFlag"":true", serve.Result(1))
        Assert.Contains("""Kunde""", serve.Result(1))
        Assert.True(result.NeedsSingleRefresh)
    End Sub

    ''' <summary>
    ''' The metadata reload of a pivot's first prepare (PartControlBase.Prepare) reads the part again with
    ''' its parameters; the new metadata keeps the shown part's Title, the Drilldown the drill-down
    ''' presenter set and the Layout. PartControlBase is a WPF UserControl that Mono can't load (no
    ''' PresentationFramework), so the test makes Prepare's reload call and runs its keeping lines.
    ''' </summary>
    <Fact>
    Public Sub MetadataReloadOnPrepareKeepsTitleDrilldownAndLayoutOfTheShownPart()
        Dim serve = ServeOneCall("{""Name"":""Umsatz"",""Title"":""Umsatz (Server)""}")
        Dim core = CoreFactory.GetCore()
        core.Initialize(_context)
        Dim shown As New PivotPart() With {.Name = "Umsatz", .Title = "Umsatz je Region", .ConfigurationId = "K1",
            .Drilldown = New DrilldownParameter() With {.CallerId = "Kunden"}, .Layout = New PartLayout() With {.Width = 640, .Height = 480}}
        shown.NamedParameters.Add(New NamedParameter("$DataSourceIndex", "2"))

        Dim reloaded = core.GetPartWithChildren(shown.KeyValue, shown.Type, shown.ConfigurationId, shown.NamedParameters, _context)
        reloaded.Title = shown.Title
        reloaded.Drilldown = shown.Drilldown
        reloaded.Layout = shown.Layout

        Assert.True(serve.Wait(10000))
        Assert.EndsWith("/$service/GetPivotPart", serve.Result(0))
        Assert.Contains("$DataSourceIndex", serve.Result(1))
        Assert.Equal(2, DirectCast(reloaded, PivotPart).SelectedDataSourceIndex)
        Assert.Equal("Umsatz je Region", reloaded.Title)
        Assert.Equal("Kunden", reloaded.Drilldown.CallerId)
        Assert.Equal(640.0, reloaded.Layout.Width)
        Assert.Equal(480.0, reloaded.Layout.Height)
    End Sub

End Class
