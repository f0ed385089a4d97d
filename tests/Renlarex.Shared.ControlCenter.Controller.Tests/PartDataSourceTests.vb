Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading.Tasks
Imports Renlarex.Core.Tools
Imports Renlarex.Shared.ControlCenter.Controller
Imports Renlarex.Shared.RealTimeData.Common

''' <summary>
''' What a part's prepare loads (LoadData of the chart, pivot and link parts): the request the part
''' builds for its data source goes through the SData client (027) to the app server, here a
''' listener on 127.0.0.1. The part controls themselves are WPF controls and do not run here.
''' </summary>
Public Class PartDataSourceTests

    <Fact>
    Public Sub PreparedRequestReachesTheDataSourceThroughTheClient()
        ' Port 0 lets the system pick a free port. The probe is stopped at once so the
        ' HttpListener below can bind that port on the loopback address.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Using listener As New HttpListener()
            listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
            listener.Start()
            Dim received As String = Nothing
            Dim url As String = Nothing
            ' The server task answers requests one by one. Paths ending in /$schema get a small
            ' XML document and the loop goes on. The first other request has its URL and UTF-8
            ' body recorded, gets a JSON body with NeedsSingleRefresh true, and ends the loop.
            Dim serve = Task.Run(Sub()
                                     Do
                                         Dim ctx = listener.GetContext()
                                         Dim isSchema = ctx.Request.Url.AbsolutePath.EndsWith("/$schema")
                                         Dim body = If(isSchema, "<schema version=""7""/>", "{""NeedsSingleRefresh"":true}")
                                         If Not isSchema Then
                                             url = ctx.Request.Url.OriginalString
                                             received = New StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd()
                                         End If
                                         Dim bytes = Encoding.UTF8.GetBytes(body)
                                         ctx.Response.ContentType = If(isSchema, "application/xml", "application/json")
                                         ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
                                         ctx.Response.Close()
                                         ' Ending only after the data call lets the client ask for
                                         ' the schema any number of times first.
                                         If Not isSchema Then Exit Do
                                     Loop
                                 End Sub)

            ' Endpoint, Application and DataSet form the start of the URL checked below. The core
            ' is initialized with this context before any call on it.
            Dim server As New AppServerContext() With {.Endpoint = "http://127.0.0.1:" & port & "/sdata", .Application = "ol", .DataSet = "db",
                .Credential = New SecureCredential(New NamePasswordCredential("anna", "geheim"))}
            Dim context As New ApplicationContext() With {.ApplicationId = "CC", .Token = "T1", .CurrentUser = "anna", .DatabaseName = "db", .MandantId = 1,
                .Languages = {"de"}, .Includes = New String() {}, .ApplicationDate = New Date(2026, 12, 1), .ApplicationYear = 2026, .ServerInfo = server}
            Dim core = CoreFactory.GetCore()
            core.Initialize(context)
            Dim part As New ListPart() With {.Name = "Umsatz"}
            part.Fields.Add(New ListPartField() With {.Name = "Kunde"})

            ' The request is built for the part and its one field. The asserts below look for that
            ' field's name and IgnoreHighResourcesFlag true in the posted JSON.
            Dim request = PartHelper.BuildRequestParams(part, 100, Nothing, "Umsatz.Quelle", True, Nothing, Nothing, False, Function(f) True)
            Dim result = core.GetDataFromPart(part.KeyValue, "Umsatz.Quelle", request, False, context)

            ' The ten-second wait fails the test instead of hanging when no data request arrives.
            ' url and received, written on the listener task, are read only after the wait
            ' returns.
            Assert.True(serve.Wait(10000))
            Assert.EndsWith("/sdata/ol/ControlCenterData/db/$service/GetDataFromPart", url)
            Assert.Contains("""IgnoreHighResourcesFlag"":true", received)
            Assert.Contains("""Kunde""", received)
            ' True here can only come from the JSON the listener sent back, so it shows the
            ' response was parsed into the result.
            Assert.True(result.NeedsSingleRefresh)
        End Using
    End Sub

    <Fact>
    Public Sub ServiceCallOptionsKeepTheirDepthWhenAPartGivesNoOption()
        Dim child As New ServiceStackItem(Nothing, "", Nothing, Nothing, ServiceCallerType.DataService, "")
        ' The outer item gets an option string and the child, while the child gets none. The read
        ' option is expected at the child's depth (NurFelder), the outer item keeps Ignorieren,
        ' and both write options stay Ignorieren.
        Dim item As New ServiceStackItem(Nothing, "", "f:n;f:l", child, ServiceCallerType.DataService, "Lesen")

        Assert.Equal({ServiceStackItem.ReadOptions.Ignorieren, ServiceStackItem.ReadOptions.NurFelder}, {item.ReadOption, child.ReadOption})
        Assert.Equal({ServiceStackItem.WriteOptions.Ignorieren, ServiceStackItem.WriteOptions.Ignorieren}, {item.WriteOption, child.WriteOption})
    End Sub

End Class
