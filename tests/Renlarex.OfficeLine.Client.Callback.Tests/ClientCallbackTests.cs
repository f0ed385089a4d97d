/*
 * Checks that ClientCallback forwards each IClientCallback call to the IClientCallbackHandler
 * given to Create and hands back that handler's answer. Handler records the name and arguments of
 * its last call and returns a fixed value, so each assertion pairs a callback call with what the
 * handler received. SupportsClientConnection is derived from the handler's option flags.
 */
using System;
using OLSysIClient80;
using Renlarex.OfficeLine.Client.Callback;
using Renlarex.OfficeLine.Shared;
using Xunit;

namespace Renlarex.OfficeLine.Client.Callback.Tests
{
    public class ClientCallbackTests
    {
        /// <summary>
        /// Stands where the desktop client's handler stands: records each call and gives a set answer.
        /// </summary>
        private sealed class Handler : IClientCallbackHandler
        {
            /// <summary>
            /// Name of the handler member called last.
            /// </summary>
            public string Call;
            /// <summary>
            /// Arguments of the last call, in the order the handler received them.
            /// </summary>
            public object[] Args;
            public SupportedOptionsEnum Options;
            /// <summary>
            /// One shared object, so the test can check that GetConnection returns the handler's
            /// very instance.
            /// </summary>
            private static readonly object Connection = new object();

            /// <summary>
            /// Stores the call and its arguments and returns the given answer.
            /// </summary>
            private T Record<T>(string call, T answer, params object[] args)
            {
                Call = call;
                Args = args;
                return answer;
            }

            public SupportedOptionsEnum lSupportedOptions => Options;
            public bool bOpenConnection(string c, string u, string p, string l) => Record("bOpenConnection", true, c, u, p, l);
            public object oGetConnection() => Record("oGetConnection", Connection);
            public string sGetProperty(string name) => Record("sGetProperty", "app", name);
            public bool bVerifySignatures(string id) => Record("bVerifySignatures", true, id);
            public short nShowMessage(string m, short b, short i) => Record("nShowMessage", (short)6, m, b, i);
            public object vntSendMessage(string id, object p1, object p2, object p3, object p4) => Record<object>("vntSendMessage", 42, id, p1, p2, p3, p4);
            /// <summary>
            /// Replaces the caller's array, so the test can check that the ref change reaches the
            /// caller.
            /// </summary>
            public object vntSendMessageExt(string id, ref Array param) { param = new[] { "out" }; return Record<object>("vntSendMessageExt", 43, id); }
            public string QueryInput(string p, string t, string d) => Record("QueryInput", "typed", p, t, d);
            public bool bAllocTables(string tables) => Record("bAllocTables", true, tables);
            public string sCreateSpt(string n, string s, bool x) => Record("sCreateSpt", "spX", n, s, x);
        }

        private static ClientCallback Create(Handler handler)
        {
            ClientCallback callback = new ClientCallback();
            callback.Create(handler);
            // The handler here is no COM object: there is no runtime callable wrapper for the
            // finalizer's release to free.
            GC.SuppressFinalize(callback);
            return callback;
        }

        [Fact]
        public void EachCall_IsForwardedToTheHandlerAndItsAnswerReturned()
        {
            Handler handler = new Handler();
            IClientCallback callback = Create(handler);

            Assert.True(callback.OpenConnection("cs", "u", "p", "T1|T2"));
            Assert.Equal(new object[] { "cs", "u", "p", "T1|T2" }, handler.Args);
            Assert.Same(handler.oGetConnection(), callback.GetConnection());
            Assert.Equal("app", callback.GetProperty("KHKAppDevice"));
            Assert.Equal(new object[] { "KHKAppDevice" }, handler.Args);
            Assert.True(callback.VerifySignatures("OL"));
            Assert.Equal("bVerifySignatures", handler.Call);
            // ShowMessage takes four arguments, but the handler receives only the first three; the
            // trailing 2 is not passed on.
            Assert.Equal((short)6, callback.ShowMessage("Text", 4, 32, 2));
            Assert.Equal(new object[] { "Text", (short)4, (short)32 }, handler.Args);
            Assert.Equal(42, callback.SendMessage("M", 1, "2", null, 4.0));
            // Null and mixed argument types are passed through unchanged.
            Assert.Equal(new object[] { "M", 1, "2", null, 4.0 }, handler.Args);
            Array param = new object[] { "in" };
            // The ref overload goes to vntSendMessageExt, and the handler's new array replaces
            // param.
            Assert.Equal(43, callback.SendMessage("X", ref param));
            Assert.Equal("out", param.GetValue(0));
            Assert.Equal("typed", callback.QueryInput("Prompt", "Title", "Default"));
            Assert.Equal(new object[] { "Prompt", "Title", "Default" }, handler.Args);
            // AllocTables and CreateSpt are called through the class type.
            Assert.True(((ClientCallback)callback).AllocTables("F_Fiadr|F_FiAu"));
            Assert.Equal("bAllocTables", handler.Call);
            Assert.Equal("spX", ((ClientCallback)callback).CreateSpt("sp", "SELECT 1", true));
            Assert.Equal(new object[] { "sp", "SELECT 1", true }, handler.Args);
        }

        [Fact]
        public void SupportsClientConnection_FollowsTheDataConnectionFlagOnly()
        {
            Handler handler = new Handler();
            ClientCallback callback = Create(handler);

            Assert.False(callback.SupportsClientConnection);
            // 6 does not include the data connection flag, so other option bits alone do not
            // enable a client connection.
            handler.Options = (SupportedOptionsEnum)6;
            Assert.False(callback.SupportsClientConnection);
            // Adding ClientSupportedDataConnection enables it, whatever other bits are set.
            handler.Options = SupportedOptionsEnum.ClientSupportedDataConnection | (SupportedOptionsEnum)6;
            Assert.True(callback.SupportsClientConnection);
        }

        [Fact]
        public void Create_RefusesAnObjectThatIsNoHandler()
        {
            ClientCallback callback = new ClientCallback();
            // An object that does not implement IClientCallbackHandler is refused with
            // InvalidCastException.
            Assert.Throws<InvalidCastException>(() => callback.Create(new object()));
            // The callback is still disposed after the failed Create.
            callback.Dispose();
        }
    }
}
