/*
 * Holds the panels of one row of a column, ordered by integer key, together with Width,
 * CollectedWidth and Height values that this class only stores and never computes.
 */
using System.Collections.Generic;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Data of one line in a column
    /// </summary>
    public class RowStack : SortedDictionary<int, DragDockPanel>
    {
        #region members
        private double nWidth;
        private double nCollectedWidth;
        private double nHeight;
        #endregion

        #region properties
        public int Column
        {
            get;
            set;
        }

        public double Width
        {
            get { return nWidth; }
            set { nWidth = value; }
        }

        public double CollectedWidth
        {
            get { return nCollectedWidth; }
            set { nCollectedWidth = value; }
        }

        public double Height
        {
            get { return nHeight; }
            set { nHeight = value; }
        }
        #endregion

        #region methods
        /// <summary>
        /// Hides the base Add. Column is copied from each panel, even one whose key is already
        /// present, and a duplicate key is ignored instead of throwing. Calls made through a
        /// base-typed reference still reach the throwing base Add.
        /// </summary>
        public new void Add(int key, DragDockPanel value)
        {
            // set column number of panel
            Column = value.Column;

            if (!base.ContainsKey(key))
                base.Add(key, value);
        }
        #endregion
    }
}
