/*
 * Tests Viewer's report run and permission request against Server, a loopback HTTP server whose
 * handler returns a tuple (status, content type, body bytes, optional Location header). Run opens
 * a Viewer and returns the ReportProgessInfo from OnReadComplete. Tests read the result straight
 * after Run, so they rely on the event being raised before Open returns. The run's DELETE can
 * arrive later, so the first test waits for it. Tracking and diagnosis XML are written in the
 * namespace taken from Tracking's XmlRoot, the one its serializer reads.
 */
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Security;
using System.Text;
using System.Threading;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.SData.Serialization;
using Xunit;

namespace Renlarex.Shared.ReportViewerControl.Tests
{
    /// <summary>
    /// The report run of <see cref="Viewer"/> (ExecuteReport, polling of the tracking location,
    /// the final DELETE) and its permission request, answered by an in-test server on 127.0.0.1.
    /// </summary>
    public class ViewerTests
    {
        /// <summary>
        /// The namespace is read from the attribute so the XML written here always matches what the
        /// Tracking serializer expects.
        /// </summary>
        private static readonly string Sdata = ((System.Xml.Serialization.XmlRootAttribute)Attribute.GetCustomAttribute(typeof(Tracking), typeof(System.Xml.Serialization.XmlRootAttribute))).Namespace;

        /// <summary>
        /// Unlike TestServer's Received, the body is kept as bytes because requests carry binary
        /// DataContainers.
        /// </summary>
        private class Received
        {
            public string Method, Url;
            public WebHeaderCollection Headers;
            public byte[] Body;
        }

        private sealed class Server : IDisposable
        {
            private readonly HttpListener _listener = new HttpListener();
            public readonly ConcurrentQueue<Received> Requests = new ConcurrentQueue<Received>();

            /// <summary>
            /// Item1 is the status, Item2 the content type, Item3 the body and Item4 the Location
            /// header, which is left out when null.
            /// </summary>
            public Server(Func<Received, Tuple<int, string, byte[], string>> handler)
            {
                var probe = new TcpListener(IPAddress.Loopback, 0);
                probe.Start();
                Endpoint = "http://127.0.0.1:" + ((IPEndPoint)probe.LocalEndpoint).Port + "/sdata/ol/ControlCenterData/db";
                var prefix = Endpoint.Substring(0, Endpoint.IndexOf("/sdata")) + "/";
                // The probe frees the port before the listener binds to it.
                probe.Stop();
                _listener.Prefixes.Add(prefix);
                _listener.Start();
                new Thread(() =>
                {
                    while (_listener.IsListening)
                    {
                        HttpListenerContext ctx;
                        try { ctx = _listener.GetContext(); } catch { return; }
                        var body = new MemoryStream();
                        ctx.Request.InputStream.CopyTo(body);
                        var r = new Received { Method = ctx.Request.HttpMethod, Url = ctx.Request.Url.OriginalString, Headers = (WebHeaderCollection)ctx.Request.Headers, Body = body.ToArray() };
                        // Every request is recorded, with no schema shortcut, so the tests see the
                        // exact call sequence.
                        Requests.Enqueue(r);
                        var reply = handler(r);
                        ctx.Response.StatusCode = reply.Item1;
                        ctx.Response.ContentType = reply.Item2;
                        if (reply.Item4 != null) ctx.Response.AddHeader("Location", reply.Item4);
                        // No ContentLength is set. Close ends the response and frees the
                        // connection.
                        ctx.Response.OutputStream.Write(reply.Item3, 0, reply.Item3.Length);
                        ctx.Response.Close();
                    }
                }) { IsBackground = true }.Start();
            }

            public string Endpoint { get; private set; }

            public void Dispose() { _listener.Close(); }
        }

        /// <summary>
        /// Each call builds a fresh SecureString, so every Open gets its own instance.
        /// </summary>
        private static SecureString Password()
        {
            var s = new SecureString();
            foreach (var c in "geheim") s.AppendChar(c);
            return s;
        }

        /// <summary>
        /// A running tracking answer with progress 0.5. The polling interval is passed in, and
        /// tests use 10 ms to keep polls fast.
        /// </summary>
        private static byte[] Tracking(int pollingMillis)
        {
            return Encoding.UTF8.GetBytes("<tracking xmlns=\"" + Sdata + "\"><phase>Running</phase><progress>0.5</progress><pollingMillis>" + pollingMillis + "</pollingMillis></tracking>");
        }

        private static ReportProgessInfo Run(Server server, string trackingId)
        {
            ReportProgessInfo result = null;
            var viewer = new Viewer();
            // If the event never fires, result stays null and the caller's asserts fail on it.
            viewer.OnReadComplete += (s, e) => { result = e.Value; e.Value.Canceled = false; };
            var parameters = new NamedParameters();
            parameters.Add(new NamedParameter("Mandant", "1", Enumerations.DataTypeSimple.String));
            // The tracking id passed last reappears in the POST query as trackingId=.
            viewer.Open(server.Endpoint, "anna", Password(), "CC", "RPT1", parameters, "de", true, true, false, null, trackingId);
            return result;
        }

        [Fact]
        public void Open_PostsReportRequestPollsTrackingAndDeletesIt()
        {
            var polls = 0;
            var pdf = Encoding.ASCII.GetBytes("%PDF-1.4 test");
            using (var server = new Server(r =>
            {
                // The location is built from the request URL up to "/$service". For example,
                // ".../db/$service/ExecuteReport?trackingId=t-1&..." gives
                // ".../db/$service/ExecuteReport('t-1')".
                var location = r.Url.Substring(0, r.Url.IndexOf("/$service")) + "/$service/ExecuteReport('t-1')";
                if (r.Method == "POST")
                    return Tuple.Create(202, "application/xml", Tracking(10), location);
                // The first poll sets polls to 1 (< 2) and gets 202 again. The second sets it to 2
                // and gets the PDF. That gives the sequence POST, GET, GET, then DELETE.
                if (r.Method == "GET")
                    return ++polls < 2 ? Tuple.Create(202, "application/xml", Tracking(10), location) : Tuple.Create(200, "application/pdf", pdf, (string)null);
                return Tuple.Create(200, "text/plain", new byte[0], (string)null);
            }))
            {
                var info = Run(server, "t-1");
                // Waits up to 5 s for the fourth request, since the DELETE may come after Run
                // returns.
                for (var i = 0; i < 50 && server.Requests.Count < 4; i++) Thread.Sleep(100);

                var requests = server.Requests.ToArray();
                Assert.Equal(new[] { "POST", "GET", "GET", "DELETE" }, requests.Select(q => q.Method));
                var post = requests[0];
                Assert.Contains("/sdata/ol/ControlCenterData/db/$service/ExecuteReport?trackingId=t-1&runName=full&runStamp=", post.Url);
                Assert.Equal("Report", post.Headers["X-ContextToken"]);
                Assert.Equal("useGlobal:=true", post.Headers["X-SubContext"]);
                Assert.Equal("CC", post.Headers["X-ApplicationId"]);
                Assert.Equal("de", post.Headers["Accept-Language"]);
                // Basic authentication is user and password joined by ":" and Base64-encoded from
                // UTF-8.
                Assert.Equal("Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes("anna:geheim")), post.Headers["Authorization"]);
                // The POST body is a binary DataContainer holding the report key and the preview
                // flag.
                var request = (DataContainer)new DataContainerBinarySerializer().ReadFromStream(new MemoryStream(post.Body));
                Assert.Equal("RPT1", request.GetValue<string>("Key"));
                Assert.True(request.GetValue<bool>("IsPreview"));
                // Every request after the POST must use the Location URL. It is unescaped because
                // parentheses and quotes may be percent-encoded.
                Assert.All(requests.Skip(1), q => Assert.EndsWith("/$service/ExecuteReport('t-1')", Uri.UnescapeDataString(q.Url)));

                Assert.Null(info.Error);
                Assert.Equal(ReportProgessInfoTypeEnum.PreviewDataType, info.Type);
                Assert.Equal(pdf, ((MemoryStream)info.Data).ToArray());
            }
        }

        [Fact]
        public void ViewModelPrintReport_AQueuedRunWhoseDocumentIsThereReachesThePrint()
        {
            var pdf = Encoding.ASCII.GetBytes("%PDF-1.4 test");
            using (var server = new Server(r =>
            {
                // The POST answer has no Location and the first GET already returns the document.
                if (r.Method == "POST")
                    return Tuple.Create(202, "application/xml", Tracking(10), (string)null);
                if (r.Method == "GET")
                    return Tuple.Create(200, "application/pdf", pdf, (string)null);
                return Tuple.Create(200, "text/plain", new byte[0], (string)null);
            }))
            using (var viewModel = new ReportViewerViewModel { WaitForPrintCommand = true })
            {
                Exception error = null;
                var failed = new ManualResetEventSlim();
                viewModel.OnError += (s, e) => { error = e.Value; failed.Set(); };
                // What the print queue's GetNext does for its head on OnPrinting.
                viewModel.OnPrinting += (s, e) =>
                {
                    // This guard keeps a second OnPrinting from printing a report that is already
                    // printing or printed.
                    if (viewModel.ReadyForPrinting && !viewModel.Printing && !viewModel.Printed)
                        viewModel.PrintReport();
                };

                // As the print queue starts its runs: the run is only started (isInitial true).
                viewModel.PrintReport(server.Endpoint, "anna", Password(), "CC", "RPT1", new NamedParameters(), "de", false, true);

                // Printing itself fails, so OnError is the completion signal, awaited up to 10 s.
                Assert.True(failed.Wait(10000));
                Assert.Equal(new[] { "POST", "GET" }, server.Requests.Select(q => q.Method).Take(2));
                // The GET still goes to an ExecuteReport('...') URL though the POST answer sent no
                // Location.
                Assert.Contains("/$service/ExecuteReport('", Uri.UnescapeDataString(server.Requests.ElementAt(1).Url));
                Assert.True(viewModel.ReadyForPrinting);
                // The print itself is the report engine stand-in's refusal.
                Assert.IsType<NotSupportedException>(error);
                Assert.Contains("Stimulsoft report engine", error.Message);
                // The stack trace places the failure in the print step, after the run's document
                // arrived.
                Assert.Contains("ReportViewerViewModel.Print", error.StackTrace);
            }
        }

        [Fact]
        public void Open_ReportsTheServersDiagnosisWhenTheRunIsRefused()
        {
            var diagnoses = "<diagnoses xmlns=\"" + Sdata + "\"><diagnosis><severity>error</severity><message>Bericht RPT1 fehlt</message></diagnosis></diagnoses>";
            // Every request is refused with 404 and a diagnosis body.
            using (var server = new Server(r => Tuple.Create(404, "application/xml", Encoding.UTF8.GetBytes(diagnoses), (string)null)))
            {
                var info = Run(server, "t-2");

                // After a refused POST nothing more is sent: no polls and no DELETE.
                Assert.Equal("POST", server.Requests.Single().Method);
                // The diagnosis message becomes Error.Message, in place of a generic HTTP error
                // text.
                Assert.Equal("Bericht RPT1 fehlt", info.Error.Message);
            }
        }

        [Fact]
        public void Open_ReportsTheServersDiagnosisWhenThePollFails()
        {
            var diagnoses = "<diagnoses xmlns=\"" + Sdata + "\"><diagnosis><severity>error</severity><message>Lauf abgebrochen</message></diagnosis></diagnoses>";
            using (var server = new Server(r =>
            {
                var location = r.Url.Substring(0, r.Url.IndexOf("/$service")) + "/$service/ExecuteReport('t-3')";
                if (r.Method == "POST")
                    return Tuple.Create(202, "application/xml", Tracking(10), location);
                // The poll fails with 500 and a diagnosis. Only the first two requests are
                // checked, since a later DELETE is optional here.
                if (r.Method == "GET")
                    return Tuple.Create(500, "application/xml", Encoding.UTF8.GetBytes(diagnoses), (string)null);
                return Tuple.Create(200, "text/plain", new byte[0], (string)null);
            }))
            {
                var info = Run(server, "t-3");

                Assert.Equal(new[] { "POST", "GET" }, server.Requests.Select(q => q.Method).Take(2));
                Assert.NotNull(info.Error);
                Assert.Equal("Lauf abgebrochen", info.Error.Message);
            }
        }

        [Fact]
        public void GetEditReportPermissions_SendsAndReadsBinaryContainers()
        {
            var serializer = new DataContainerBinarySerializer();
            using (var server = new Server(r =>
            {
                var answer = GetPermissionsResponse.SuccessResponse(false, true, true, true);
                var body = new MemoryStream();
                // The answer is serialized in the same binary DataContainer format that the
                // request arrives in.
                serializer.WriteToStream(answer, body);
                return Tuple.Create(200, "application/octet-stream", body.ToArray(), (string)null);
            }))
            {
                // The endpoint names ControlCenterData, but the request must go to
                // ".../ControlCenterMetadata/db/$service/GetPermissions" on the same server.
                var result = Viewer.GetEditReportPermissions(server.Endpoint, "anna", Password(), "CC", false);

                var received = server.Requests.Single();
                Assert.EndsWith("/ControlCenterMetadata/db/$service/GetPermissions", received.Url);
                var request = (DataContainer)serializer.ReadFromStream(new MemoryStream(received.Body));
                // The request asks for the "EditReports" permission. The flags read back come from
                // the serialized answer.
                Assert.Equal("EditReports", request.GetValue<string>("PermissionName"));
                Assert.True(result.Success);
                Assert.True(result.Update);
                Assert.False(result.Delete);
            }
        }
    }
}
