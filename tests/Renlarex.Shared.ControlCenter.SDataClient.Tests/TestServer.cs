/*
 * A loopback HTTP server for tests that serves requests one at a time on a background thread until
 * the listener is closed. A GET whose path ends in "/$schema" gets a fixed XML schema reply and is
 * not recorded. Every other request is read into a Received, queued in Requests, and answered with
 * the Reply the handler returns. The constructor picks a free port, registers the prefix and
 * starts the listener before the serving thread starts; Dispose closes the listener, which ends
 * the loop. Requests is a concurrent queue because the serving thread fills it while the test
 * thread reads it.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace Renlarex.Shared.ControlCenter.SDataClient.Tests
{
    /// <summary>A request as the in-test server received it.</summary>
    public class Received
    {
        public string Method;
        /// <summary>
        /// Url holds the request URL's OriginalString, so query text and escapes stay as the server
        /// received them.
        /// </summary>
        public string Url;
        public WebHeaderCollection Headers;
        public string Body;
    }

    /// <summary>An answer of the in-test server.</summary>
    public class Reply
    {
        /// <summary>
        /// These defaults (200, JSON, empty body, no extra headers) let a handler set only what
        /// differs.
        /// </summary>
        public int Status = 200;
        public string ContentType = "application/json";
        public string Body = "";
        public Dictionary<string, string> Headers = new Dictionary<string, string>();
    }

    /// <summary>
    /// HttpListener on 127.0.0.1 that answers every contract's $schema itself and passes the other
    /// requests to the handler; it records them all.
    /// </summary>
    public sealed class TestServer : IDisposable
    {
        private readonly HttpListener _listener = new HttpListener();
        /// <summary>
        /// The handler runs on the serving thread, once per recorded request. Because one thread
        /// serves, calls come in arrival order.
        /// </summary>
        private readonly Func<Received, Reply> _handler;
        public readonly ConcurrentQueue<Received> Requests = new ConcurrentQueue<Received>();

        public TestServer(Func<Received, Reply> handler)
        {
            _handler = handler;
            Port = FreePort();
            _listener.Prefixes.Add("http://127.0.0.1:" + Port + "/");
            _listener.Start();
            // The thread is a background thread, so it does not keep the test process alive once
            // the tests end.
            new Thread(Serve) { IsBackground = true }.Start();
        }

        public int Port { get; private set; }

        public string Endpoint { get { return "http://127.0.0.1:" + Port + "/sdata"; } }

        /// <summary>
        /// Binding to port 0 makes the OS pick an unused port. The port is read from the bound
        /// endpoint, then released so the HttpListener can take it.
        /// </summary>
        public static int FreePort()
        {
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            var port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            return port;
        }

        private void Serve()
        {
            // Dispose closes the listener. A blocked GetContext then throws, and the catch returns
            // and ends the thread.
            while (_listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = _listener.GetContext(); }
                catch (Exception) { return; }
                var received = new Received { Method = ctx.Request.HttpMethod, Url = ctx.Request.Url.OriginalString, Headers = (WebHeaderCollection)ctx.Request.Headers };
                // The body is read whole as UTF-8. A request without a body gives "".
                using (var reader = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
                    received.Body = reader.ReadToEnd();
                Reply reply;
                // Only a GET to "/$schema" is answered here, so a POST to that path still reaches
                // the handler. Schema fetches are left out of Requests, so tests see only contract
                // calls.
                if (received.Method == "GET" && ctx.Request.Url.AbsolutePath.EndsWith("/$schema"))
                    reply = new Reply { ContentType = "application/xml", Body = "<schema version=\"7\"/>" };
                else
                {
                    // The request is queued before the handler runs, so it is already in Requests
                    // when its reply goes out.
                    Requests.Enqueue(received);
                    reply = _handler(received);
                }
                ctx.Response.StatusCode = reply.Status;
                // Extra headers are added before any body bytes are written.
                foreach (var header in reply.Headers)
                    ctx.Response.AddHeader(header.Key, header.Value);
                var bytes = Encoding.UTF8.GetBytes(reply.Body);
                ctx.Response.ContentType = reply.ContentType;
                // The length is taken from the encoded bytes, not from Body.Length: "ü" is one
                // char but two UTF-8 bytes.
                ctx.Response.ContentLength64 = bytes.Length;
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                ctx.Response.Close();
            }
        }

        public void Dispose()
        {
            _listener.Close();
        }
    }
}
