/*
 * Checks how a size change is shared out among keyed columns or rows, driving the internal
 * collection through reflection. A nested wrapper sets Average and Direction, adds one entry per
 * capacity with its index as key, and calls calculateChanges. It then reads back PossibleChange
 * and each entry's computed size and position changes as arrays. Each test builds fresh wrappers,
 * so no state is shared between tests.
 */
using System;
using System.Collections;
using System.Linq;
using System.Reflection;
using Xunit;

namespace Renlarex.Shared.Wpf.DragDock.Tests
{
    /// <summary>
    /// The sharing of a column or row size change among the columns or rows (pure layout logic).
    /// The class is internal; it is reached by reflection, since a friend-assembly check makes
    /// Mono read the assembly's WPF attributes, which it cannot load.
    /// </summary>
    public class ChangeSizeAndPositionDataCollectionTests
    {
        private sealed class Sharing
        {
            /// <summary>
            /// Passing true makes GetType throw when the type name no longer resolves, instead of
            /// returning null.
            /// </summary>
            private static readonly Type CollectionType = typeof(InsertDirection).Assembly.GetType("Renlarex.Shared.Wpf.DragDock.ChangeSizeAndPositionDataCollection", true);
            private const BindingFlags Flags = BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic;
            /// <summary>
            /// The true argument lets Activator use a non-public parameterless constructor.
            /// </summary>
            private readonly object _collection = Activator.CreateInstance(CollectionType, true);

            /// <summary>
            /// Each value in possible is one item's capacity, and its index becomes the key, so
            /// array slots in the assertions line up with keys.
            /// </summary>
            public Sharing(bool average, InsertDirection direction, params double[] possible)
            {
                CollectionType.GetProperty("Average").SetValue(_collection, average);
                CollectionType.GetProperty("Direction").SetValue(_collection, direction);
                // The parameter types select the add overload taking (int, double) by exact
                // signature.
                MethodInfo add = CollectionType.GetMethod("add", Flags, null, new[] { typeof(int), typeof(double) }, null);
                for (int i = 0; i < possible.Length; i++)
                    add.Invoke(_collection, new object[] { i, possible[i] });
            }

            public void Calculate(double desired)
            {
                // The method is looked up by name only, so an overloaded calculateChanges would
                // make GetMethod throw AmbiguousMatchException.
                CollectionType.GetMethod("calculateChanges", Flags).Invoke(_collection, new object[] { desired });
            }

            public double PossibleChange
            {
                get { return (double)CollectionType.GetProperty("PossibleChange").GetValue(_collection); }
            }

            public double[] Sizes
            {
                get { return Values("CalculatedSizeChange"); }
            }

            public double[] Positions
            {
                get { return Values("CalculatedPositionChange"); }
            }

            private double[] Values(string name)
            {
                // The returned arrays follow the enumeration order of data, and the assertions
                // compare them slot by slot as keys 0, 1, 2.
                var data = (IDictionary)CollectionType.GetProperty("data").GetValue(_collection);
                // Each entry's property is read from its runtime type, so the entry type needs no
                // compile-time reference.
                return data.Values.Cast<object>().Select(d => (double)d.GetType().GetProperty(name).GetValue(d)).ToArray();
            }
        }

        [Fact]
        public void Growth_GoesWholeToFirstItemThatCanTakeIt_InDirectionOrder()
        {
            // In Top order, capacity 50 cannot hold 100, so item 1 (capacity 200) takes all of it.
            var top = new Sharing(false, InsertDirection.Top, 50, 200, 300);
            top.Calculate(100);
            Assert.Equal(new double[] { 0, 100, 0 }, top.Sizes);
            // Top: each item moves by its own change plus those of the higher keys.
            Assert.Equal(new double[] { 100, 100, 0 }, top.Positions);

            // Bottom starts from the highest key, so item 2 (capacity 300) takes the whole 100,
            // and every position stays 0.
            var bottom = new Sharing(false, InsertDirection.Bottom, 50, 200, 300);
            bottom.Calculate(100);
            Assert.Equal(new double[] { 0, 0, 100 }, bottom.Sizes);
            Assert.Equal(new double[] { 0, 0, 0 }, bottom.Positions);
        }

        [Fact]
        public void Growth_NoSingleItemFits_SharesAreCappedAndToppedUp()
        {
            // The desired 105 exceeds each single capacity. Item 0 is capped at 10 and item 1
            // supplies the remaining 95, so the full 105 is possible.
            var sharing = new Sharing(false, InsertDirection.Top, 10, 100);
            sharing.Calculate(105);
            Assert.Equal(new double[] { 10, 95 }, sharing.Sizes);
            Assert.Equal(105, sharing.PossibleChange);
        }

        [Fact]
        public void Growth_BeyondAllCapacity_EachTakesItsFullCapacity()
        {
            // The desired 100 exceeds the total capacity of 30, so each item gets only its own
            // capacity.
            var sharing = new Sharing(false, InsertDirection.Top, 10, 20);
            sharing.Calculate(100);
            Assert.Equal(new double[] { 10, 20 }, sharing.Sizes);
        }

        [Fact]
        public void Shrink_AverageSplitsEqually_OtherwiseFirstItemTakesAll()
        {
            // A change of -30 over three items gives -10 each. Positions add in the changes of
            // higher keys: -10-20 = -30, -10-10 = -20, and -10.
            var average = new Sharing(true, InsertDirection.Top, 0, 0, 0);
            average.Calculate(-30);
            Assert.Equal(new double[] { -10, -10, -10 }, average.Sizes);
            Assert.Equal(new double[] { -30, -20, -10 }, average.Positions);

            // Without Average, the first item in Top order absorbs the whole -30.
            var single = new Sharing(false, InsertDirection.Top, 0, 0, 0);
            single.Calculate(-30);
            Assert.Equal(new double[] { -30, 0, 0 }, single.Sizes);
        }
    }
}
