/*
 * Checks the global entity USysSetupItem against its entry in GlobalEntityTableInfo and against
 * the query its static Fetch hands to an adapter. Column names of the table description must be
 * exactly the values of the item's const FieldID fields. The adapter here only records the
 * QueryParameterList, so the key order and the snapshot flag can be read back without a database.
 */
using System;
using System.Linq;
using System.Reflection;
using Renlarex.OfficeLine.Data.Schema;
using Xunit;

namespace Renlarex.OfficeLine.Data.Entities.Global.Tests
{
    public class GlobalEntityTests
    {
        [Fact]
        public void TableLookupByEntityAndByName()
        {
            ITableInfo info = GlobalEntityTableInfo.Instance.GetTableInfo(typeof(USysSetupItem));
            Assert.Equal("USysSetup", info.Name);
            Assert.Equal("USysSetup", GlobalEntityTableInfo.Instance.GetTableInfo("USysSetup").Name);
            // Only const fields whose names end in FieldID count; their raw constant values are
            // the column names.
            var fields = typeof(USysSetupItem).GetFields(BindingFlags.Public | BindingFlags.Static)
                .Where(f => f.IsLiteral && f.Name.EndsWith("FieldID")).Select(f => (string)f.GetRawConstantValue());
            // Sorting both sequences makes the check independent of field and column order.
            Assert.Equal(info.Columns.Cast<ColumnInfo>().Select(c => c.Name).OrderBy(n => n), fields.OrderBy(n => n));
        }

        [Fact]
        public void FetchSendsTheKeyClause()
        {
            var adapter = new RecordingAdapter();
            // The three strings fill Tree, Token and Property in that order, and the final true
            // comes back as UncommittedSnapshot.
            USysSetupItem.Fetch(adapter, "Application", "*", "GUID", true);
            Assert.True(adapter.Parameters.UncommittedSnapshot);
            // Each clause parameter is flattened to name then value, so both the key order and the
            // values are compared.
            Assert.Equal(new object[] { "Tree", "Application", "Token", "*", "Property", "GUID" }, adapter.Parameters.ClauseParameters.SelectMany(p => new[] { p.FieldName, p.Value }));
        }

        /// <summary>
        /// Records what Fetch receives; any other adapter call throws NotSupportedException and
        /// fails the test.
        /// </summary>
        private class RecordingAdapter : IEntityAdapter
        {
            public QueryParameterList Parameters;
            /// <summary>
            /// Stores the parameters and returns a new item, which the test does not use.
            /// </summary>
            public T Fetch<T>(QueryParameterList parameters) where T : IEntity, new() { Parameters = parameters; return new T(); }
            public T Create<T>() where T : IEntity, new() { throw new NotSupportedException(); }
            public IDataAccessResult<IEntity> TryFetch<T>(QueryParameterList parameters) where T : IEntity, new() { throw new NotSupportedException(); }
            public void Save(IEntity entity) { throw new NotSupportedException(); }
            public void Save(IEntity entity, EntitySaveOptions options) { throw new NotSupportedException(); }
            public IDataAccessResult<IEntity> TrySave(IEntity entity) { throw new NotSupportedException(); }
            public IDataAccessResult<IEntity> TrySave(IEntity entity, EntitySaveOptions options) { throw new NotSupportedException(); }
            public void Delete(IEntityItem item) { throw new NotSupportedException(); }
            public IDataAccessResultState TryDelete(IEntityItem item) { throw new NotSupportedException(); }
        }
    }
}
