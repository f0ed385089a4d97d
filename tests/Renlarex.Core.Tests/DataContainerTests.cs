/*
 * Exercises DataContainer change tracking and its XML form. A container in full tracking mode
 * takes Fill values as a baseline that does not count as a change. Later indexer writes are
 * compared against that baseline: DiscardChanges goes back to it, and AcceptChanges makes the
 * current values the new baseline. Children attached with FillChild, including DataContainerSet
 * items, report their edits to the parent, and a discard on the parent also reverts them. WriteXml
 * and ReadXml must round-trip keys, typed values, null fields and nested sets.
 */
using System.IO;
using System.Text;
using System.Xml;
using Renlarex.Core.Data;
using Xunit;

namespace Renlarex.Core.Tests
{
    public class DataContainerTests
    {
        /// <summary>
        /// Each call gives a fresh container with Name filled as "alt" under full tracking, so
        /// tests share no state.
        /// </summary>
        private static DataContainer Tracked()
        {
            var container = new DataContainer { ChangeTrackingMode = ChangeTrackingModeFlags.Full };
            container.Fill("Name", "alt");
            return container;
        }

        [Fact]
        public void DiscardRestoresAndAcceptKeepsFieldValues()
        {
            var container = Tracked();
            container["Name"] = "neu";
            // Writing a field that does not exist yet adds it, and the discard must remove it
            // again.
            container["Neu"] = 1;
            Assert.True(container.IsChanged);
            Assert.True(container.FieldIsChanged("Name"));

            container.DiscardChanges();
            Assert.False(container.IsChanged);
            Assert.Equal("alt", container["Name"]);
            Assert.False(container.ContainsField("Neu"));

            container["Name"] = "neu";
            container.AcceptChanges();
            Assert.False(container.IsChanged);
            Assert.Equal("neu", container["Name"]);
        }

        [Fact]
        public void SettingTheOriginalValueAgainIsNoChange()
        {
            var container = Tracked();
            container["Name"] = "neu";
            // Writing the baseline value back clears the change, so tracking compares values
            // instead of flagging every write.
            container["Name"] = "alt";
            Assert.False(container.IsChanged);
        }

        [Fact]
        public void ChildAndSetChangesReachTheParent()
        {
            var parent = Tracked();
            var set = new DataContainerSet();
            set.Fill(Tracked());
            // Attaching the set with FillChild leaves the parent unchanged.
            parent.FillChild("Positionen", set);
            Assert.False(parent.IsChanged);

            set[0]["Name"] = "neu";
            Assert.True(parent.IsChanged);
            // A container added to the set is a change to it; the discard on the parent drops it
            // again and leaves one item.
            set.Add(new DataContainer());
            Assert.Equal(2, set.Count);

            parent.DiscardChanges();
            Assert.False(parent.IsChanged);
            Assert.Single(set);
            Assert.Equal("alt", set[0]["Name"]);
        }

        [Fact]
        public void WithoutTrackingNothingIsChanged()
        {
            var container = new DataContainer();
            container["Name"] = "neu";
            // Without a ChangeTrackingMode, writes are never reported as changes.
            Assert.False(container.IsChanged);
        }

        [Fact]
        public void ContainerWithSetReadsBackFromXml()
        {
            var parent = new DataContainer { KeyValue = "K1" };
            parent.Fill("Menge", 2.5m);
            // A field filled with null must still exist after reading back.
            parent.Fill("Leer", null);
            var set = new DataContainerSet();
            var item = new DataContainer { KeyValue = "P1" };
            // The "<" must be escaped on write and restored on read.
            item.Fill("Text", "a<b");
            set.Fill(item);
            parent.FillChild("Positionen", set);

            var text = new StringBuilder();
            using (var writer = XmlWriter.Create(text))
                parent.WriteXml(writer);

            var copy = new DataContainer();
            using (var reader = XmlReader.Create(new StringReader(text.ToString())))
            {
                // XmlWriter.Create wrote an XML declaration first, so the reader is moved onto the
                // root element before ReadXml.
                reader.MoveToContent();
                copy.ReadXml(reader);
            }

            Assert.Equal("K1", copy.KeyValue);
            // Assert.Equal compares against the object the indexer returns, so the value must come
            // back as a decimal and not as a double or a string.
            Assert.Equal(2.5m, copy["Menge"]);
            Assert.True(copy.ContainsField("Leer"));
            var copySet = Assert.IsType<DataContainerSet>(copy.GetChild("Positionen"));
            // TryGetItem finds the set item by its KeyValue "P1".
            Assert.Equal("a<b", copySet.TryGetItem("P1")["Text"]);
        }

        [Fact]
        public void ChildrenReadFromXmlOrRestoredByDiscardReportChangesToTheParent()
        {
            var source = new DataContainer();
            var child = new DataContainer();
            child.Fill("Name", "alt");
            source.FillChild("Kopf", child);
            var text = new StringBuilder();
            using (var writer = XmlWriter.Create(text))
                source.WriteXml(writer);

            var read = new DataContainer();
            using (var reader = XmlReader.Create(new StringReader(text.ToString())))
            {
                reader.MoveToContent();
                read.ReadXml(reader);
            }
            // Tracking is switched on only after reading, and the child read from XML must still
            // be linked to the parent for its edit to show there.
            read.ChangeTrackingMode = ChangeTrackingModeFlags.Full;
            ((DataContainer)read.GetChild("Kopf"))["Name"] = "neu";
            Assert.True(read.IsChanged);

            var parent = Tracked();
            var original = Tracked();
            parent.FillChild("Kopf", original);
            // SetChild replaces the child as a tracked change, and DiscardChanges puts back the
            // very instance first filled.
            parent.SetChild("Kopf", Tracked());
            parent.DiscardChanges();
            Assert.Same(original, parent.GetChild("Kopf"));
            // The restored child must be reconnected, so its later edit again marks the parent
            // changed.
            original["Name"] = "neu";
            Assert.True(parent.IsChanged);
        }
    }
}
