/*
 * Checks two query-text helpers: how SQL Server macros in a SQL string are expanded, and how a
 * query builder rebuilds its WHERE text after a reset to a bookmark.
 */
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Sql;
using Xunit;

namespace Renlarex.OfficeLine.Data.Tests
{
    public class QueryTextTests
    {
        [Fact]
        public void EachMacroIsReplacedByItsOwnSqlPartOrByNothing()
        {
            // On SQL Server a macro's third part stands in for it; a macro with fewer parts leaves nothing.
            var filter = new QueryFilterMacro(DataServerType.Sql);
            Assert.Equal("SELECT TOP 1 Name FROM T WITH(NOLOCK) ORDER BY Name",
                filter.ApplyFilter("SELECT ${||TOP 1 }Name FROM T${|| WITH(NOLOCK)}${| WHERE Name IS NOT NULL} ORDER BY Name"));
        }

        [Fact]
        public void ABuilderResetToABookmarkTakenBeforeAnyClauseStartsTheWhereTextAfresh()
        {
            var builder = new QueryStringBuilder(new SqlQueryParameterFormatProvider(), "SELECT Name FROM T");
            builder.SetBookmark("base");
            builder.AppendAndEqualsClause("Journal", 5);
            // The bookmark precedes the first clause, so the reset drops the Journal clause
            // together with its WHERE. The ID clause then opens a new WHERE rather than adding
            // AND, and the value 7 is written into the text instead of being passed as a
            // parameter.
            builder.ResetToBookmark("base");
            builder.AppendAndEqualsClause("ID", 7);
            Assert.Equal("SELECT Name FROM T WHERE ID=7", builder.ToString());
        }
    }
}
