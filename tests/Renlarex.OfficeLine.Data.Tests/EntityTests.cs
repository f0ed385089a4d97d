/*
 * Exercises EntityDeviceAdapter on FakeDevice. Each test queues result tables on the fake
 * connection, fetches an item or set, changes it and saves, then reads the recorded SQL text and
 * parameter values. TestItem and TestSet are minimal entity types over the columns ID, Name and
 * Timestamp. Tables hands every type the table description from TableCommandTests, and Rows builds
 * the DataTables the fake reader returns in queue order.
 */
using System;
using System.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Schema;
using Xunit;

namespace Renlarex.OfficeLine.Data.Tests
{
    public class EntityTests
    {
        public class TestItem : EntityItem
        {
            /// <summary>
            /// Getters read typed values from the container by column name; setters go through the
            /// indexer, which tracks the change that later becomes the SET list.
            /// </summary>
            public int ID { get => GetInt32("ID"); set => this["ID"] = value; }
            public string Name { get => GetString("Name"); set => this["Name"] = value; }
            public override Type EntityType => typeof(TestItem);
            public TestItem() { }
            /// <summary>
            /// Clone copies the source's values, yet the copy starts in state New, so saving it
            /// inserts a row.
            /// </summary>
            public TestItem(TestItem source) { Clone(source); }
        }

        public class TestSet : EntitySet<TestItem>
        {
            public override Type EntityType => typeof(TestItem);
        }

        private sealed class Tables : IEntityTableInfoProvider
        {
            public ITableInfo GetTableInfo(Type entityType) => TableCommandTests.Table();
        }

        /// <summary>
        /// Takes values in groups of three, ID, Name and Timestamp per row; a count not divisible
        /// by three throws IndexOutOfRangeException.
        /// </summary>
        internal static DataTable Rows(params object[] idNameTimestamp)
        {
            var table = new DataTable();
            table.Columns.Add("ID", typeof(int));
            table.Columns.Add("Name", typeof(string));
            table.Columns.Add("Timestamp", typeof(byte[]));
            for (int i = 0; i < idNameTimestamp.Length; i += 3) table.Rows.Add(idNameTimestamp[i], idNameTimestamp[i + 1], idNameTimestamp[i + 2]);
            return table;
        }

        [Fact]
        public void FetchedItemIsSavedAsAnUpdateCheckedByRowVersion()
        {
            var device = new FakeDevice();
            var adapter = new EntityDeviceAdapter(device, new Tables());
            var q = new QueryParameterList();
            q.AddClauseParameter("ID", 1);
            // Results are used in order: the first answers the fetch, and the second is read after
            // the update to refresh Timestamp.
            device.Connection.Results.Enqueue(Rows(1, "old", new byte[] { 1 }));
            device.Connection.Results.Enqueue(Rows(1, "new", new byte[] { 2 }));

            var item = adapter.Fetch<TestItem>(q);
            Assert.Equal(EntityDataState.Old, item.State);
            Assert.False(item.IsDirty(false));

            item.Name = "new";
            Assert.True(item.TrySave().IsSucceeded);

            // Commands[0] is the fetch. Only the changed Name is set, and the WHERE uses the key
            // and the timestamp { 1 } read at fetch time, which prints as System.Byte[].
            Assert.Equal("Update [T] SET [Name]=@p1 WHERE [ID]=@p2 AND [Timestamp]=@p3 {p1=new,p2=1,p3=System.Byte[]}", device.Connection.Commands[1].DynamicSql);
            // The new row version { 2 } from the second queued table replaces the old one, so the
            // next save checks against it.
            Assert.Equal(new byte[] { 2 }, item.Container["Timestamp"]);
            Assert.False(item.IsDirty(false));

            // No row left with the read version: a concurrency failure, thrown by Save.
            device.Connection.RowsAffected = 0;
            item.Name = "other";
            Assert.Equal(DataAccessReasonForFailure.Concurrency, item.TrySave().ReasonForFailure);
            // TrySave reports the failure in its result, whereas Save throws it.
            Assert.Throws<EntityConcurrencyException>(() => item.Save());
        }

        [Fact]
        public void SetTracksAddedAndRemovedItemsAndACopyIsInserted()
        {
            var device = new FakeDevice();
            var adapter = new EntityDeviceAdapter(device, new Tables());
            // Two rows, IDs 1 and 2, both with timestamp { 1 }.
            device.Connection.Results.Enqueue(Rows(1, "a", new byte[] { 1 }, 2, "b", new byte[] { 1 }));
            var set = adapter.Fetch<TestSet>(new QueryParameterList());

            Assert.Equal("b", set.FindFirst("ID", 2).Name);
            // The copy takes Name "a" from set[0] and gets ID 3.
            var copy = new TestItem(set[0]) { ID = 3 };
            Assert.Equal(EntityDataState.New, copy.State);
            // Removing a fetched item puts it into DeletedItems, so Save deletes its row.
            set.RemoveAt(1);
            set.Add(copy);

            // This table answers the SELECT of the new Timestamp that follows the insert.
            device.Connection.Results.Enqueue(Rows(3, "a", new byte[] { 5 }));
            set.Save();

            // The delete runs before the insert. Parameter names get a suffix per statement within
            // the batched command: _0 for the INSERT and _1 for the SELECT.
            Assert.Equal(new[]
            {
                "DELETE FROM [T] WHERE [ID]=@p1 {p1=2}",
                "INSERT INTO [T] ([ID], [Name]) VALUES (@p1_0, @p2_0);SELECT [Timestamp] FROM [T] WHERE [ID]=@p1_1 {p1_0=3,p2_0=a,p1_1=3}"
            }, Array.ConvertAll(device.Connection.Commands.GetRange(1, 2).ToArray(), c => c.DynamicSql));
            Assert.Empty(set.DeletedItems);
            // After the save the copy is Old, so a later change is written as an update.
            Assert.Equal(EntityDataState.Old, copy.State);
        }
    }
}
