/*
 * Checks that a recordset opened on a fake device writes an edited row back, as a parameterized
 * update, when the cursor moves to the next row.
 */
using Xunit;

namespace Renlarex.OfficeLine.Data.Tests
{
    public class RecordsetTests
    {
        [Fact]
        public void CachedRecordsetWritesAnEditedRowBackWhenTheCursorMoves()
        {
            var device = new FakeDevice();
            var table = EntityTests.Rows(1, "a", new byte[] { 1 }, 2, "b", new byte[] { 1 });
            table.TableName = "T";
            // The key column is what lets the write-back address the row by [ID].
            table.PrimaryKey = new[] { table.Columns["ID"] };
            device.Connection.Results.Enqueue(table);

            var rs = device.GenericConnection.OpenRecordset("SELECT * FROM T", false);
            rs["Name"] = "x";
            // Commands[0] is the opening SELECT, so Commands[1] is the update that this move
            // triggers.
            rs.MoveNext();

            // Field-level concurrency: the row must still hold the read value (or already the new one).
            Assert.Equal("Update [T] SET [Name]=@p2 WHERE [ID]=@p1 AND ( [Name]=@p3 OR [Name]=@p4 )  {p1=1,p2=x,p3=a,p4=x}", device.Connection.Commands[1].DynamicSql);
            Assert.Equal("b", rs.GetString("Name"));
        }
    }
}
