using System;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Summary description for ColumnDefinition.
    /// </summary>
    public class ColumnDefinition : ICloneable
    {
        /// <summary>
        /// Gets or sets the name of the column.
        /// </summary>
        /// <returns>The name.</returns>
        public string Name { get; set; }

        /// <summary>
        /// Gets or sets the title of the column.
        /// </summary>
        /// <returns>The title.</returns>
        public string Title { get; set; }

        /// <summary>
        /// Gets or sets the type of the column.
        /// </summary>
        /// <returns>The type.</returns>
        public ColumnType Type { get; set; }

        /// <summary>
        /// Gets or sets the alignment.
        /// </summary>
        /// <returns>The alignment.</returns>
        public TextAlignment Alignment { get; set; }

        /// <summary>
        /// Gets or sets the width.
        /// </summary>
        /// <returns>The width.</returns>
        public double Width { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether the column is sorted.
        /// </summary>
        /// <returns>Column is sorted.</returns>
        public bool IsSorted { get; set; }

        /// <summary>
        /// Gets or sets the sort direction.
        /// </summary>
        /// <returns>The direction.</returns>
        public ListSortDirection SortDirection { get; set; }

        /// <summary>
        /// Gets or sets the comprehensive filter.
        /// </summary>
        /// <returns>The filter.</returns>
        public FilterDefinition FilterComprehensive { get; set; }

        /// <summary>
        /// Gets or sets the ad hoc filter.
        /// </summary>
        /// <returns>The filter.</returns>
        public FilterDefinition FilterAdHoc { get; set; }

        /// <summary>
        /// Gets or sets the traffic light.
        /// </summary>
        /// <returns>The Traffic light.</returns>
        public TrafficLightType TrafficLight { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is visible.
        /// </summary>
        /// <value>
        /// <c>true</c> if this instance is visible; otherwise, <c>false</c>.
        /// </value>
        public bool IsVisible { get; set; }

        /// <summary>
        /// Creates a new object that is a copy of the current instance.
        /// </summary>
        /// <returns>
        /// A new object that is a copy of this instance.
        /// </returns>
        public ColumnDefinition Clone()
        {
            // MemberwiseClone gives a shallow copy, so the clone shares the same
            // FilterComprehensive and FilterAdHoc instances; changing a filter's Infotext through
            // the copy also changes it on the original.
            return (ColumnDefinition)MemberwiseClone();
        }

        #region ICloneable Members

        /// <summary>
        /// Creates a new object that is a copy of the current instance.
        /// </summary>
        /// <returns>
        /// A new object that is a copy of this instance.
        /// </returns>
        object ICloneable.Clone()
        {
            // The explicit interface member only forwards to the typed Clone, so both paths return
            // the same shallow copy.
            return Clone();
        }

        #endregion

        /// <summary>
        /// Definition of a Filter.
        /// </summary>
        public class FilterDefinition
        {
            /// <summary>
            /// Gets or sets the info text.
            /// </summary>
            /// <value>
            /// The info text.
            /// </value>
            public string Infotext { get; set; }
        }
    }

    /// <summary>
    /// Collection of column definitions, keyed by column name.
    /// </summary>
    public class ColumnDefinitions : KeyedCollection<string, ColumnDefinition>
    {
        /// <summary>
        /// Determines wheter the total line must be printed.
        /// </summary>
        public bool ShowTotalLine;

        /// <summary>
        /// Gets the key for the item.
        /// </summary>
        /// <param name="item">The item.</param>
        /// <returns>Item Name as string</returns>
        protected override string GetKeyForItem(ColumnDefinition item)
        {
            // The column Name is the lookup key, so names must be unique and non-null; adding a
            // second column with the same name throws, and renaming a column after it is added
            // does not update the key.
            return item.Name;
        }

        /// <summary>
        /// Gets or sets the headline totals.
        /// </summary>
        /// <value>
        /// The headline totals.
        /// </value>
        public string headlineTotals { get; set; }
    }
}
