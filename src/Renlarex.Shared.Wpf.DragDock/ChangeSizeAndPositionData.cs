/*
 * Holds one entry's allowed size change, keyed by ColOrRow, and receives the size and position
 * changes that ChangeSizeAndPositionDataCollection computes for it.
 */
namespace Renlarex.Shared.Wpf.DragDock
{
    internal class ChangeSizeAndPositionData
    {
        #region private-fields

        private double _calculatedSizeChange;

        #endregion //private-fields

        #region public_properties

        public int ColOrRow { get; set; }

        public double PossibleChange { get; set; }

        public double CalculatedSizeChange
        {
            get
            {
                return _calculatedSizeChange;
            }

            set
            {
                // NaN is stored as 0 so sums and comparisons built from this value stay numeric.
                if (double.IsNaN(value))
                {
                    value = 0d;
                }
                _calculatedSizeChange = value;
            }

        }

        public double CalculatedPositionChange { get; set; }
        #endregion

        #region public_methods

        public ChangeSizeAndPositionData(int colorOrRow, double possibleChange)
        {
            ColOrRow = colorOrRow;
            PossibleChange = possibleChange;
            // Both results start at zero, so an entry the collection skips reports no change.
            CalculatedPositionChange = 0;
            CalculatedSizeChange = 0;
        }
        #endregion
    }
}
