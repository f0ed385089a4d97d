/*
 * Checks SQL string literals. Quotes are doubled inside single quotes, and a true third argument
 * adds the N prefix. Null and DBNull become Null, empty text becomes '' only when the second
 * argument allows it, and reading back rejects a lone quote.
 */
using Renlarex.Core.Tools;
using Xunit;

namespace Renlarex.Core.Tests
{
    public class SqlStringsTests
    {
        [Fact]
        public void QuotesAreDoubledAndReadBack()
        {
            var sql = SqlStrings.ToSqlString("O'Neil's");
            Assert.Equal("'O''Neil''s'", sql);
            Assert.Equal("O'Neil's", SqlStrings.SqlStringToString(sql));
            Assert.Equal("N'x'", SqlStrings.ToSqlString("x", false, true));
        }

        [Fact]
        public void EmptyAndNullGiveNullUnlessEmptyIsAllowed()
        {
            Assert.Equal("Null", SqlStrings.ToSqlString((object)null));
            Assert.Equal("Null", SqlStrings.ToSqlString(System.DBNull.Value));
            Assert.Equal("''", SqlStrings.ToSqlString(string.Empty, true));
            Assert.Null(SqlStrings.SqlStringToString("Null"));
            // The middle quote is not doubled, so the text is not a valid literal and reads as
            // null.
            Assert.Null(SqlStrings.SqlStringToString("'a'b'"));
        }
    }
}
