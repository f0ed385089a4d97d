/*
 * Checks the main-database entity items against MainEntityTableInfo and exercises items, sets and
 * fetches without a database. TableDescriptionMatchesItem maps each column to its FieldID constant
 * and property and compares types. EveryItemFindsItsTable sweeps all direct EntityItem subclasses
 * in the assembly for a table description. The remaining tests cover typed getters and dirty
 * tracking on an item's container, FindItem on a set, the key clause Fetch sends to a recording
 * adapter, and the related children of a new item.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data.Schema;
using Xunit;

namespace Renlarex.OfficeLine.Data.Entities.Main.Tests
{
    public class MainEntityTests
    {
        // The central tables: every column of the table description is a field id of the item,
        // with a property of the column's type (Int16 flags as bool).
        [Theory]
        [InlineData(typeof(ArtikelItem), "KHKArtikel")]
        [InlineData(typeof(SammelmappenItem), "KHKSammelmappen")]
        [InlineData(typeof(PpsRessourcenkopfItem), "KHKPpsRessourcenkopf")]
        [InlineData(typeof(PpsRessourcenPositionenItem), "KHKPpsRessourcenPositionen")]
        [InlineData(typeof(MandantenItem), "KHKMandanten")]
        public void TableDescriptionMatchesItem(Type itemType, string table)
        {
            ITableInfo info = MainEntityTableInfo.Instance.GetTableInfo(itemType);
            Assert.Equal(table, info.Name);
            Assert.Equal(table, MainEntityTableInfo.Instance.GetTableInfo(table).Name);

            var fields = itemType.GetFields(BindingFlags.Public | BindingFlags.Static)
                .Where(f => f.IsLiteral && f.Name.EndsWith("FieldID"))
                .ToDictionary(f => (string)f.GetRawConstantValue(), f => f.Name.Substring(0, f.Name.Length - 7), StringComparer.OrdinalIgnoreCase);
            var columns = info.Columns.Cast<ColumnInfo>().ToList();
            // Lower-casing both sides lets names that differ only in case count as equal, matching
            // the dictionary's comparer.
            Assert.Equal(columns.Select(c => c.Name.ToLowerInvariant()).OrderBy(n => n), fields.Keys.Select(n => n.ToLowerInvariant()).OrderBy(n => n));
            foreach (ColumnInfo column in columns)
            {
                // GetProperty returns null when no property has the derived name, and the test
                // then fails with a NullReferenceException.
                Type propertyType = itemType.GetProperty(fields[column.Name]).PropertyType;
                Type expected = column.DataType;
                // A value column that allows DBNull expects Nullable<T>, e.g. a nullable decimal
                // column expects decimal?, while reference types are left as they are.
                if (column.AllowDBNull && expected.IsValueType) expected = typeof(Nullable<>).MakeGenericType(expected);
                // The message names the column and the property type found, so a failing column is
                // easy to spot.
                Assert.True(propertyType == expected || (propertyType == typeof(bool) && expected == typeof(short)), column.Name + ": " + propertyType);
            }
        }

        // Every item of the assembly finds its table description, except those that have none.
        [Fact]
        public void EveryItemFindsItsTable()
        {
            var missing = new List<string>();
            // The BaseType comparison checks direct subclasses of EntityItem only; deeper
            // subclasses are skipped.
            foreach (Type type in typeof(ArtikelItem).Assembly.GetTypes().Where(t => t.BaseType == typeof(EntityItem)))
            {
                // An unknown item is signalled by KeyNotFoundException, and any other exception
                // ends the test.
                try { MainEntityTableInfo.Instance.GetTableInfo(type); }
                catch (KeyNotFoundException) { missing.Add(type.Name); }
            }
            // Ordinal sorting makes the result independent of GetTypes order and of culture.
            missing.Sort(StringComparer.Ordinal);
            // Exactly these seven items are expected to lack a table, so a new item without one,
            // or one of these gaining one, breaks the test.
            Assert.Equal(new[] { "GSKontoauszuegeItem", "GSNummernvorlagenItem", "GSRueckgabeDetailsItem", "GSTemplatesItem", "GSTextmusterItem", "HausbankenAItem", "HausbankenItem" }, missing);
        }

        [Fact]
        public void TypedGettersAndDirtyTracking()
        {
            var item = new ArtikelItem();
            // Fill sets values the way a fetch does, without marking the item dirty.
            item.Container.Fill(ArtikelItem.UmrechnungsfaktorVKFieldID, DBNull.Value);
            // The flag column holds a short, and the bool getter reads this -1 as true.
            item.Container.Fill(ArtikelItem.AktivFieldID, (short)-1);
            Assert.False(item.IsDirty(false));
            Assert.Null(item.UmrechnungsfaktorVK);
            // For DBNull the Value getter gives 0, while the plain getter gives null.
            Assert.Equal(0m, item.UmrechnungsfaktorVKValue);
            Assert.True(item.Aktiv);

            item.Aktiv = false;
            // Setting false writes short 0 into the container, keeping the column's Int16 type.
            Assert.Equal((short)0, item[ArtikelItem.AktivFieldID]);
            Assert.True(item.IsDirty(false));
            item.UmrechnungsfaktorVK = 2.5m;
            Assert.Equal(2.5m, item.UmrechnungsfaktorVK);
        }

        [Fact]
        public void FindItemSearchesTheLoadedItems()
        {
            // FindItem takes the key in constructor order, so (2, 3) must match only the third
            // item and not (2, 1), which shares the first part.
            var set = new SammelmappenSet { new SammelmappenItem(1, 1), new SammelmappenItem(2, 1), new SammelmappenItem(2, 3) };
            Assert.Same(set[2], set.FindItem(2, 3));
            Assert.Null(set.FindItem(3, 1));
        }

        [Fact]
        public void FetchSendsTheKeyClause()
        {
            var adapter = new RecordingAdapter();
            SammelmappenItem.Fetch(adapter, 7, 2);
            // This Fetch has no snapshot argument, and it leaves UncommittedSnapshot off.
            Assert.False(adapter.Parameters.UncommittedSnapshot);
            // ID stays int 7 while Mandant is expected as short 2.
            Assert.Equal(new object[] { "ID", 7, "Mandant", (short)2 }, adapter.Parameters.ClauseParameters.SelectMany(p => new[] { p.FieldName, p.Value }));
        }

        // A new parent has no stored children; a child added under it takes the parent's key.
        [Fact]
        public void RelatedChildrenOfANewItem()
        {
            var parent = new ArtikelLieferantItem("L1", "A1", 5, 9);
            Assert.Empty(parent.GetRelatedArtikelLieferantPreise());

            var option = new USysSecurityOptionsItem { PermissionName = "P", OptionName = "O" };
            var right = new USysSecurityRightsItem();
            ((IEntityItem)option).UpdateConstrainedData(right);
            Assert.Equal("P", right.PermissionName);
            Assert.Equal("O", right.OptionName);
        }

        /// <summary>
        /// Fetch keeps its parameters and returns a new item; everything else throws
        /// NotSupportedException.
        /// </summary>
        private class RecordingAdapter : IEntityAdapter
        {
            public QueryParameterList Parameters;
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
