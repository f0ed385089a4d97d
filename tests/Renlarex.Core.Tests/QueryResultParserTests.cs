/*
 * Feeds text shaped like a session query listing into QueryResultParserWin2003 and reads its
 * session flags. The parser type is reached by name through reflection from the assembly holding
 * QueryResultValuesEnglish, and its properties are read the same way.
 */
using System;
using System.IO;
using System.Text;
using Renlarex.Core.Logging.ETW;
using Xunit;

namespace Renlarex.Core.Tests
{
    public class QueryResultParserTests
    {
        private static object ParseWin2003(string output)
        {
            var type = typeof(QueryResultValuesEnglish).Assembly.GetType("Renlarex.Core.Logging.ETW.QueryResultParserWin2003", true);
            using (var reader = new StreamReader(new MemoryStream(Encoding.UTF8.GetBytes(output))))
                return Activator.CreateInstance(type, reader);
        }

        [Fact]
        public void Win2003RealTimeModeGivesARealtimeSession()
        {
            // Each line is key, colon, spaces and value, ended by CRLF. A Mode of RealTime must
            // mark the session as realtime and not as file-based.
            var output = QueryResultKeysEnglish.SessionName + ":    SageTLM_Session\r\n"
                       + QueryResultKeysEnglish.Mode + ":    " + QueryResultValuesEnglish.RealTime + "\r\n";
            var parser = ParseWin2003(output);
            Assert.True((bool)parser.GetType().GetProperty("IsRealtimeSession").GetValue(parser));
            Assert.False((bool)parser.GetType().GetProperty("IsFileSession").GetValue(parser));
        }
    }
}
