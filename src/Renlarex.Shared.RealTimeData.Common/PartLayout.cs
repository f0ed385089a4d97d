using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Represents the part container extended layout informations (screen part positioning).
    /// 
    /// The following rules for part positioning are used:
    /// - Screen parts are arranged vertically and horizontally into a grid.
    /// - A column can only have one screen part.
    /// - Screen parts must be arranged in columns.Screen part order in a column is done simply by the Y position.
    /// 
    /// Example: This arrangement of screen parts can not be arranged.
    ///          We would need two different parts to show the title for the master and detail screen part.
    /// +-----------+--------------+
    /// |           |              |
    /// |   Detail-+   Detail 1    |
    /// +-----------+--------------+
    /// |   Title   |    Title     |
    /// +-----------+--------------+
    /// 
    /// To avoid this problem, we have to use three columns:
    /// +-----------+-----+--------+
    /// |           |     |        |
    /// |   Detail- |     | Detail |
    /// +-----------+-----+--------+
    /// |   Title   |     |  Title |
    /// +-----------+-----+--------+
    /// </summary>
    [Serializable]
    public class PartLayout : MetadataElement
    {
        /// <summary>
        /// Unlike the other MetadataElement types here, the parameterless constructor does not
        /// chain to the capacity constructor.
        /// </summary>
        public PartLayout()
        {
        }

        public PartLayout(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
        }

        public PartLayout(IDataContainerElement container)
            : base(container)
        {
        }

        /// <summary>
        /// The horizontal position within the view.
        /// </summary>
        [MetadataProperty]
        public int PageIndex
        {
            // Unset values read as the type default, so a new layout sits on page 0, column 0 and
            // row 0.
            get { return GetValue<int>("PageIndex"); }
            set { this["PageIndex"] = value; }
        }

        /// <summary>
        /// The horizontal position within a page.
        /// </summary>
        [MetadataProperty]
        public int ColumnIndex
        {
            get { return GetValue<int>("ColumnIndex"); }
            set { this["ColumnIndex"] = value; }
        }

        /// <summary>
        /// The vertical position within a page.
        /// </summary>
        [MetadataProperty]
        public int RowIndex
        {
            get { return GetValue<int>("RowIndex"); }
            set { this["RowIndex"] = value; }
        }

        /// <summary>
        /// The unit of the height is not defined here. Unset, it reads as 0.
        /// </summary>
        [MetadataProperty]
        public double Height
        {
            get { return GetValue<double>("Height"); }
            set { this["Height"] = value; }
        }

        /// <summary>
        /// A second height stored alongside Height, together with the window State.
        /// </summary>
        [MetadataProperty]
        public double RestoreHeight
        {
            get { return GetValue<double>("RestoreHeight"); }
            set { this["RestoreHeight"] = value; }
        }

        [MetadataProperty]
        public double Width
        {
            get { return GetValue<double>("Width"); }
            set { this["Width"] = value; }
        }

        /// <summary>
        /// The window state of the part, stored as an enum value in the container.
        /// </summary>
        [MetadataProperty]
        public Enumerations.WindowState State
        {
            get { return GetValue<Enumerations.WindowState>("State"); }
            set { this["State"] = value; }
        }
    }
}
