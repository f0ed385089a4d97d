/*
 * Tests the HTTP requests ClientCore sends for data records and parts. Each test starts a
 * TestServer that records every request and answers from a lambda. Context fills an
 * AppServerContext with endpoint, application, data set and credential and wraps it in an
 * ApplicationContext, and Core initialises a ClientCore with that context. Each test runs one
 * operation and then checks the recorded method, URL, headers and body together with the mapped
 * result. Cases cover read, create, partial update with If-Match, concurrency errors, delete with
 * quote escaping, where filters, part catalogue lookup and failover to another server.
 */
using System;
using System.Linq;
using System.Text;
using Renlarex.Core.Data;
using Renlarex.Core.Expressions;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common;
using Xunit;

namespace Renlarex.Shared.ControlCenter.SDataClient.Tests
{
    /// <summary>
    /// The requests ClientCore sends to the app server for data records, answered by an in-test
    /// server on 127.0.0.1.
    /// </summary>
    public class ClientCoreTests
    {
        /// <summary>
        /// Sets the server fields on the context passed in rather than creating one, so a subclass
        /// such as FailoverServerContext keeps its overrides.
        /// </summary>
        private static ApplicationContext Context(AppServerContext server, string endpoint)
        {
            server.Endpoint = endpoint;
            server.Application = "ol";
            server.DataSet = "db";
            server.Credential = new SecureCredential(new NamePasswordCredential("anna", "geheim"));
            // ApplicationId, Token and the first language are sent as request headers in the tests
            // below.
            return new ApplicationContext
            {
                ApplicationId = "CC",
                Token = "T1",
                CurrentUser = "anna",
                DatabaseName = "db",
                MandantId = 1,
                Languages = new[] { "de" },
                Includes = new string[0],
                ApplicationDate = new DateTime(2026, 12, 1),
                ApplicationYear = 2026,
                ServerInfo = server
            };
        }

        private static ClientCore Core(ApplicationContext context)
        {
            var core = new ClientCore();
            core.Initialize(context);
            return core;
        }

        [Fact]
        public void GetRecord_ReadsResourceByKeyWithContextHeadersAndETag()
        {
            // The reply's ETag is expected back as the record's VersionStamp, quotes included.
            using (var server = new TestServer(r => new Reply { Body = "{\"$key\":\"A1\",\"Bezeichnung\":\"Schraube\",\"Menge\":5}", Headers = { { "ETag", "\"v1\"" } } }))
            {
                var context = Context(new AppServerContext(), server.Endpoint);
                var result = Core(context).GetRecord(DataActionRequest.ReadRequest("Artikel", "A1"), context);

                var request = server.Requests.Single();
                Assert.Equal("GET", request.Method);
                // A read goes to the ControlCenterMetadata contract, with the quoted key in
                // parentheses after the resource name.
                Assert.EndsWith("/sdata/ol/ControlCenterMetadata/db/Artikel('A1')", request.Url);
                Assert.Equal("CC", request.Headers["X-ApplicationId"]);
                Assert.Equal("T1", request.Headers["X-ContextToken"]);
                Assert.Equal("de", request.Headers["Accept-Language"]);
                // Basic authentication: Base64 of user and password joined by a colon, encoded as
                // UTF-8.
                Assert.Equal("Basic " + Convert.ToBase64String(Encoding.UTF8.GetBytes("anna:geheim")), request.Headers["Authorization"]);
                Assert.True(result.Success);
                Assert.Equal("Schraube", result.Data.GetValue<string>("Bezeichnung"));
                Assert.Equal("\"v1\"", result.Data.VersionStamp);
            }
        }

        [Fact]
        public void CreateRecord_PostsContainerAsJson()
        {
            using (var server = new TestServer(r => new Reply { Status = 201, Body = "{\"$key\":\"A2\",\"Bezeichnung\":\"Mutter\"}" }))
            {
                var context = Context(new AppServerContext(), server.Endpoint);
                var data = new DataContainer();
                data["Bezeichnung"] = "Mutter \"M4\"";
                data["Menge"] = 12;
                var result = Core(context).CreateRecord(DataActionRequest.CreateRequest("Artikel", data), context);

                var request = server.Requests.Single();
                Assert.Equal("POST", request.Method);
                // Creates go to the MasterData contract, unlike the read above.
                Assert.EndsWith("/sdata/ol/MasterData/db/Artikel", request.Url);
                Assert.StartsWith("application/json", request.Headers["Content-Type"]);
                // Fields are serialised in insertion order with inner quotes escaped, and no $key,
                // since the container has none.
                Assert.Equal("{\"Bezeichnung\":\"Mutter \\\"M4\\\"\",\"Menge\":12}", request.Body);
                Assert.True(result.Success);
                Assert.Equal("A2", result.Data.KeyValue);
            }
        }

        [Fact]
        public void UpdateRecord_PutsByKeyWithIfMatchAndOnlyChangedFieldsForPartialPayload()
        {
            using (var server = new TestServer(r => new Reply { Body = "{\"$key\":\"A1\"}", Headers = { { "ETag", "\"v2\"" } } }))
            {
                var context = Context(new AppServerContext(), server.Endpoint);
                var data = new DataContainer { KeyValue = "A1", VersionStamp = "\"v1\"", ChangeTrackingMode = ChangeTrackingModeFlags.Full };
                data["Bezeichnung"] = "Schraube";
                data["Menge"] = 5;
                // AcceptChanges makes the current values the baseline, so only Menge, set
                // afterwards, counts as changed.
                data.AcceptChanges();
                data["Menge"] = 7;
                // WithPartialPayload limits the body to changed fields, and the key is still sent
                // as $key.
                var request = DataActionRequest.UpdateRequest("Artikel", "A1", "\"v1\"", data).WithPartialPayload();
                var result = Core(context).UpdateRecord(request, context);

                var received = server.Requests.Single();
                Assert.Equal("PUT", received.Method);
                Assert.EndsWith("/MasterData/db/Artikel('A1')", received.Url);
                Assert.Equal("\"v1\"", received.Headers["If-Match"]);
                Assert.Equal("{\"$key\":\"A1\",\"Menge\":7}", received.Body);
                Assert.True(result.Success);
                // The new ETag from the reply replaces the version stamp.
                Assert.Equal("\"v2\"", result.Data.VersionStamp);
            }
        }

        [Fact]
        public void UpdateRecord_MapsPreconditionFailedAndItsDiagnoses()
        {
            var diagnoses = "{\"$diagnoses\":[{\"severity\":\"error\",\"applicationCode\":\"E412\",\"message\":\"Datensatz wurde geändert\"}]}";
            // A 412 reply maps to ConcurrencyError, and each $diagnoses entry becomes one result
            // message with its severity and text.
            using (var server = new TestServer(r => new Reply { Status = 412, Body = diagnoses }))
            {
                var context = Context(new AppServerContext(), server.Endpoint);
                var data = new DataContainer { KeyValue = "A1", VersionStamp = "\"v0\"" };
                var result = Core(context).UpdateRecord(DataActionRequest.UpdateRequest("Artikel", "A1", "\"v0\"", data), context);

                Assert.False(result.Success);
                Assert.Equal(DataActionResultStatus.ConcurrencyError, result.Status);
                var message = result.Messages.Single();
                Assert.Equal("Datensatz wurde geändert", message.Message);
                Assert.Equal(DataActionResultMessageSeverity.Error, message.Severity);
            }
        }

        [Fact]
        public void DeleteRecord_DeletesByKey()
        {
            using (var server = new TestServer(r => new Reply { Status = 204 }))
            {
                var context = Context(new AppServerContext(), server.Endpoint);
                // A key containing an apostrophe exercises quote escaping in the URL.
                var result = Core(context).DeleteRecord(DataActionRequest.DeleteRequest("Artikel", "O'Neil"), context);

                var request = server.Requests.Single();
                Assert.Equal("DELETE", request.Method);
                // The apostrophe is doubled, giving 'O''Neil'; the URL is unescaped first because
                // the client may percent-encode it.
                Assert.EndsWith("/MasterData/db/Artikel('O''Neil')", Uri.UnescapeDataString(request.Url));
                Assert.True(result.Success);
            }
        }

        [Fact]
        public void GetRecords_SendsWhereFromExpressionAndReadsResources()
        {
            using (var server = new TestServer(r => new Reply { Body = "{\"$resources\":[{\"$key\":\"A1\"},{\"$key\":\"A2\"}]}" }))
            {
                var context = Context(new AppServerContext(), server.Endpoint);
                var request = new DataActionRequest
                {
                    ResourceName = "Artikel",
                    Where = new LogicalAndExpression(new FieldExpression("Menge").Gt(3), new FieldExpression("Name").Eq("O'Neil"))
                };
                var result = Core(context).GetRecords(request, context);

                var received = server.Requests.Single();
                // Takes the where value up to the next '&' and unescapes it; Gt and Eq become gt
                // and eq, 'and' joins the two, and the literal's apostrophe is doubled.
                Assert.Equal("Menge gt 3 and Name eq 'O''Neil'", Uri.UnescapeDataString(received.Url.Substring(received.Url.IndexOf("where=") + 6).Split('&')[0]));
                // Each $resources entry becomes one DataContainer, in order.
                Assert.Equal(new[] { "A1", "A2" }, result.Data.Cast<DataContainer>().Select(c => c.KeyValue));
            }
        }

        [Fact]
        public void GetPart_WithoutType_ReadsTheFirstPartCatalogueThatHoldsTheKey()
        {
            // Only OverviewPart answers, and every other catalogue gives 404.
            using (var server = new TestServer(r => r.Url.Contains("/OverviewPart(") ? new Reply { Body = "{\"$key\":\"Umsatz:\",\"Title\":\"Umsatz je Monat\"}" } : new Reply { Status = 404 }))
            {
                var context = Context(new AppServerContext(), server.Endpoint);
                var part = Core(context).GetPart("Umsatz", null, context);

                // Without a type, the catalogues are tried in this order with the key 'Umsatz:',
                // the name plus a colon, until one answers.
                Assert.Equal(new[] { "MasterDetailPart", "ReportPart", "OverviewPart" },
                             server.Requests.Select(r => Uri.UnescapeDataString(r.Url)).Select(u => u.Substring(u.LastIndexOf('/') + 1)).Select(u => u.Substring(0, u.IndexOf("('Umsatz:')"))));
                Assert.Equal("Umsatz je Monat", part.Title);
            }
        }

        [Fact]
        public void GetPart_WithoutType_GivesThePartAsTheClassOfTheCatalogueThatHoldsIt()
        {
            // This time ReportPart, the second catalogue, holds the key, so the lookup stops
            // there.
            using (var server = new TestServer(r => r.Url.Contains("/ReportPart(") ? new Reply { Body = "{\"$key\":\"Umsatz:\",\"Title\":\"Umsatzbericht\"}" } : new Reply { Status = 404 }))
            {
                var context = Context(new AppServerContext(), server.Endpoint);
                var part = Core(context).GetPart("Umsatz", null, context);

                // The part's class follows the catalogue that answered.
                Assert.IsType<ReportPart>(part);
                Assert.Equal("Umsatzbericht", part.Title);
            }
        }

        [Fact]
        public void GetPartWithChildren_GivesAPartOfTheGeneralCatalogueAsTheClassOfItsType()
        {
            // The general Part catalogue carries a Type field, and the part's class is taken from
            // it rather than from the catalogue.
            using (var server = new TestServer(r => new Reply { Body = "{\"$key\":\"Umsatz\",\"Type\":12,\"Title\":\"Umsatzbericht\"}" }))
            {
                var context = Context(new AppServerContext(), server.Endpoint);
                var part = Core(context).GetPartWithChildren("Umsatz", null, null, context);

                // With children, every lookup uses the general Part resource of
                // ControlCenterMetadata.
                Assert.All(server.Requests, r => Assert.Contains("/ControlCenterMetadata/db/Part(", r.Url));
                Assert.IsType<ReportPart>(part);
                Assert.Equal("Umsatzbericht", part.Title);
            }
        }

        /// <summary>An app server context that finds the given server when asked for another.</summary>
        private class FailoverServerContext : AppServerContext
        {
            /// <summary>
            /// The endpoint that UpdateEndpoint switches to.
            /// </summary>
            public string Other;
            /// <summary>
            /// Counts calls so the test can check that exactly one switch happened.
            /// </summary>
            public int Switches;

            public override bool UpdateEndpoint()
            {
                Switches++;
                // Returning true lets the client retry on the new endpoint.
                Endpoint = Other;
                return true;
            }
        }

        [Fact]
        public void Request_SwitchesToAnotherServerWhenTheConnectionFails()
        {
            using (var server = new TestServer(r => new Reply { Body = "{\"$key\":\"A1\"}" }))
            {
                var serverContext = new FailoverServerContext { Other = server.Endpoint };
                var context = Context(serverContext, server.Endpoint);
                var core = Core(context);
                // Set after Initialize to a free port with no listener, so only the request itself
                // meets the dead endpoint.
                serverContext.Endpoint = "http://127.0.0.1:" + TestServer.FreePort() + "/sdata";

                var result = core.GetRecord(DataActionRequest.ReadRequest("Artikel", "A1"), context);

                // One failed connection leads to exactly one switch, and only the retry reaches
                // the server.
                Assert.Equal(1, serverContext.Switches);
                Assert.True(result.Success);
                Assert.Single(server.Requests);
            }
        }
    }
}
