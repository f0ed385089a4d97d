/*
 * Checks the SQL that fetch, insert, update and delete commands render for a three-column table,
 * as read from DynamicSql after each command runs on a fake device. Table() also supplies the
 * layout that SqlServerTests maps entity types onto.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;
using Xunit;

namespace Renlarex.OfficeLine.Data.Tests
{
    public class TableCommandTests
    {
        internal static TableInfo Table()
        {
            var t = new TableInfo("T", true, true);
            t.AddColumn("ID", 0, false, 4, false, true, false, false, false, false, false, false, typeof(int));
            t.AddColumn("Name", 1, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Timestamp", 2, true, 8, false, false, false, true, false, false, false, false, typeof(byte[]));
            return t;
        }

        /// <summary>
        /// Executes the command first and then returns DynamicSql: the rendered text followed by
        /// the parameter values in braces, which is what the assertions compare.
        /// </summary>
        private static string Run(IGenericCommand command)
        {
            command.ExecuteNonQuery();
            return command.DynamicSql;
        }

        [Fact]
        public void FetchCommandRendersQueryParameterList()
        {
            var q = new QueryParameterList { UncommittedSnapshot = true };
            q.AddLookupParameter("Name");
            q.AddClauseParameter("ID", 5, ClauseParameterComparisonType.GreaterOrEqals);
            q.AddClauseParameter(new ClauseParameter("Name", "a", "m", ClauseParameterComparisonType.Between));
            q.AddClauseParameter("Timestamp", null);
            q.AddOrderByParameter("Name", OrderByParameterType.Descending);

            // Parameters are numbered in clause order: >= takes p1, BETWEEN takes p2 and p3, and
            // the null Timestamp clause becomes IS NULL with no parameter. The lookup limits the
            // columns to [Name], and UncommittedSnapshot adds WITH(READUNCOMMITTED).
            Assert.Equal("SELECT [Name] FROM [T] WITH(READUNCOMMITTED) WHERE [ID]>=@p1 AND [Name] BETWEEN @p2 AND @p3 AND [Timestamp] IS NULL ORDER BY [Name] DESC {p1=5,p2=a,p3=m}",
                Run(TableFetchCommand.CreateFetchCommand(new FakeDevice(), Table(), q)));
        }

        [Fact]
        public void InsertUpdateAndDeleteTakeValuesAsParameters()
        {
            var device = new FakeDevice();
            var insert = new TableInsertCommand(device, Table());
            insert.AddValue("ID", 7);
            insert.AddValue("Name", "");
            // An empty string is sent as null on insert, while the update below keeps it as an
            // empty value (p1=).
            Assert.Equal("INSERT INTO [T] ([ID], [Name]) VALUES (@p1, @p2) {p1=7,p2=null}", Run(insert.CreateCommand()));

            var update = new TableUpdateCommand(device, Table(), true);
            update.AddValue("Name", "");
            update.AddClause("ID", 7, ClauseParameterComparisonType.Equals);
            Assert.Equal("Update [T] SET [Name]=@p1 WHERE [ID]=@p2 {p1=,p2=7}", Run(update.CreateCommand()));

            var delete = new TableDeleteCommand(device, Table());
            delete.AddClause("ID", 7, ClauseParameterComparisonType.NotEquals);
            Assert.Equal("DELETE FROM [T] WHERE [ID]<>@p1 {p1=7}", Run(delete.CreateCommand()));

            // Dates go to SQL Server with their time of day.
            Assert.Equal(System.Data.DbType.DateTime, device.QueryProvider.GetAdoNetDataType(typeof(DateTime)));
        }
    }
}
