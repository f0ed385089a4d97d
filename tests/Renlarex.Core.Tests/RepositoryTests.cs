/*
 * Checks RepositoryMerger and RepositoryOwnerHelper on minimal item types: Item is a bare
 * RepositoryItem named by its Name, and Reference wraps an Item with an empty description.
 */
using System;
using System.Collections.Generic;
using System.Xml;
using Renlarex.Core.Repository;
using Xunit;

namespace Renlarex.Core.Tests
{
    public class RepositoryTests
    {
        private class Item : RepositoryItem
        {
            public override string DisplayDescription => Name;

            public override XmlQualifiedName QualifiedName => new XmlQualifiedName("Item");
        }

        /// <summary>A leaf: references have no children list.</summary>
        private class Reference : RepositoryItemReference<Item>
        {
            public Reference(Item item) : base(item)
            {
            }

            public override string DisplayDescription => "";

            public override XmlQualifiedName QualifiedName => new XmlQualifiedName("Reference");
        }

        [Fact]
        public void MergeItemOfLeavesTakesTheLaterChangeDate()
        {
            var target = new Item();
            var leaf1 = new Reference(target);
            var leaf2 = new Reference(target) { ChangeDateTime = new DateTime(2020, 5, 1) };

            // leaf1 has no change date set, so merging must copy leaf2's later date into leaf1.
            RepositoryMerger.MergeItem(leaf1, leaf2);

            Assert.Equal(new DateTime(2020, 5, 1), leaf1.ChangeDateTime);
        }

        [Fact]
        public void GetOwnersForItemListsTheOwnerOfALeafChild()
        {
            var item = new Item();
            item.Children.Add(new Reference(new Item()) { Owner = "Kunde" });
            var owners = new List<string>();

            // The list is passed by ref and filled. The expected result puts "Hersteller", which
            // this test never assigns, ahead of the child's "Kunde".
            RepositoryOwnerHelper.GetOwnersForItem(item, ref owners);

            Assert.Equal(new[] { "Hersteller", "Kunde" }, owners);
        }
    }
}
