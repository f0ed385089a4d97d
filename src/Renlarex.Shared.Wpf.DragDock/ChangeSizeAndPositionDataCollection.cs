/*
 * Splits a desired size change across entries keyed by ColOrRow, then works out how far each entry
 * must shift. Callers add entries with their allowed change, may set Average and Direction, and
 * then call calculateChanges. That method runs the size pass before the position pass, because
 * positions are running sums of the computed sizes. Results are written into the entries, and
 * callers read them back through data.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.Shared.Wpf.DragDock
{
    internal class ChangeSizeAndPositionDataCollection
    {
        #region public-properties
        /// <summary>
        /// Keyed by ColOrRow, so index access runs in ascending key order, which the position pass
        /// relies on.
        /// </summary>
        public SortedList<int, ChangeSizeAndPositionData> data { get; private set; }
        private double DesiredChange { get; set; }
        /// <summary>
        /// the possible change of all elements in this object
        /// </summary>
        public double PossibleChange { get; private set; }

        /// <summary>
        /// True spreads the change over several entries; false lets one entry take it where
        /// possible.
        /// </summary>
        public Boolean Average { get; set; }
        #endregion

        #region public_methods
        public ChangeSizeAndPositionDataCollection()
        {
            this.data = new SortedList<int, ChangeSizeAndPositionData>();
            this.Direction = InsertDirection.Top;
        }

        /// <summary>
        /// adds the data
        /// </summary>
        /// <param name="dataItem"></param>
        public void add(ChangeSizeAndPositionData dataItem)
        {
            // SortedList.Add throws ArgumentException if an entry with the same ColOrRow already
            // exists.
            data.Add(dataItem.ColOrRow, dataItem);
        }

        /// <summary>
        /// adds the data
        /// </summary>
        internal void add(int colorOrRow, double possibleSizeChange)
        {
            add(new ChangeSizeAndPositionData(colorOrRow, possibleSizeChange));
        }

        /// <summary>
        /// calculates the changes for the added elements
        /// </summary>
        /// <param name="desiredChange">the gewunschte change</param>
        internal void calculateChanges(double desiredChange)
        {
            DesiredChange = desiredChange;
            // Must precede the position pass, which reads the CalculatedSizeChange values written
            // here.
            calculateForSizeChange();
            calculateForPositionChange();
        }

        public InsertDirection Direction { get; set; }
        #endregion

        #region private_methods

        private void calculateForSizeChange()
        {
            // wenn keine Veränderung, dann nichts tun.
            if (DesiredChange == 0)
            {
                return;
            }
            double changableSum = 0;
            // When shrinking every entry counts. When growing, only entries whose allowance
            // exceeds the size change already stored on them count, which matters if
            // calculateChanges runs again on the same entries.
            int changableCount = getChangables(out changableSum);
            if (changableCount == 0)
            {
                // keine Spalte kann mehr verändert werden, sorry dann nichts machen.
                return;
            }
            // Caps the target at the summed allowances, e.g. allowances 55 and 255 with a desired
            // 100 give 100; after the early returns above, this property keeps its earlier value.
            PossibleChange = Math.Min(changableSum, DesiredChange);
            double calcSize = 0;
            double resultSizeChanges = 0;
            double PossibleChangeAll = data.Values.Select(item => item.PossibleChange).Sum();
            // Shrinking ignores allowances. With Average each entry gets DesiredChange divided by
            // the entry count, e.g. -30 over three entries gives -10 each; otherwise only the
            // first entry in Direction order takes all of it.
            if (DesiredChange < 0)
            {
                IOrderedEnumerable<ChangeSizeAndPositionData> changableSizeChange = null;
                if (Direction == InsertDirection.Top)
                {
                    changableSizeChange = data.Values.OrderBy(item => item.ColOrRow);
                }
                else
                {
                    changableSizeChange = data.Values.OrderByDescending(item => item.ColOrRow);
                }


                double desiredSizeChangePerItem = 0;
                if (Average)
                {
                    desiredSizeChangePerItem = DesiredChange / changableSizeChange.Count();
                }
                else
                {
                    desiredSizeChangePerItem = DesiredChange;
                }

                foreach (ChangeSizeAndPositionData item in changableSizeChange)
                {
                    item.CalculatedSizeChange = desiredSizeChangePerItem;
                    resultSizeChanges = resultSizeChanges + desiredSizeChangePerItem;

                    if (!Average)
                    {
                        break;
                    }
                }

                return;
            }

            // Without Average, the first entry in Direction order whose own allowance covers the
            // whole change takes it and the method ends; if none does, the proportional split
            // below runs.
            if (!Average)
            {
                IOrderedEnumerable<ChangeSizeAndPositionData> changableSizeChangeBiggerAsDesiredSizeChange = null;
                if (Direction == InsertDirection.Top)
                {
                    changableSizeChangeBiggerAsDesiredSizeChange = data.Values.Where(item => item.PossibleChange >= DesiredChange)
                    .OrderBy(item => item.ColOrRow);
                }
                else
                {
                    changableSizeChangeBiggerAsDesiredSizeChange = data.Values.Where(item => item.PossibleChange >= DesiredChange)
                    .OrderByDescending(item => item.ColOrRow);
                }

                foreach (ChangeSizeAndPositionData item in changableSizeChangeBiggerAsDesiredSizeChange)
                {
                    item.CalculatedSizeChange = DesiredChange;
                    resultSizeChanges = resultSizeChanges + DesiredChange;
                    return;
                }
            }
            // Only entries with a positive allowance take part, largest first, which also sets the
            // order of the top-up loop.
            IOrderedEnumerable<ChangeSizeAndPositionData> changeable = data.Values.Where(item => item.PossibleChange > 0)
                .OrderByDescending(item => item.PossibleChange);

            double sumPossible = 0;
            foreach (ChangeSizeAndPositionData item in changeable)
            {
                sumPossible = sumPossible + item.PossibleChange;
            }

            // If all allowances together fall short, each participating entry gets its full
            // allowance.
            if (DesiredChange > sumPossible)
            {
                foreach (ChangeSizeAndPositionData item in changeable)
                {
                    item.CalculatedSizeChange = item.PossibleChange;
                }
                return;
            }
            foreach (ChangeSizeAndPositionData item in changeable)
            {
                // Each share is the allowance plus 145, divided by all entries' allowances plus
                // 145 per participating entry. With allowances 55 and 255 as the only entries and
                // a target of 100, the shares are 200/600 and 400/600, giving 33.33 and 66.67.
                double percentage =
                    (item.PossibleChange + 145) /
                    (PossibleChangeAll + (145 * changeable.Count()));
                calcSize = PossibleChange * percentage;
                if (double.IsNaN(calcSize))
                {
                    calcSize = 0;
                }
                double resultSize = 0;
                // Capped at the entry's allowance; any amount lost here is handed out by the
                // top-up loop.
                resultSize = Math.Min(calcSize, item.PossibleChange);

                item.CalculatedSizeChange = resultSize;
                resultSizeChanges = resultSizeChanges + resultSize;

                if (resultSize != 0)
                {
                    changableCount = changableCount - 1;
                }
            }
            // Walking the same largest-first order, each entry with headroom receives up to the
            // remaining shortfall until the total reaches DesiredChange.
            if (resultSizeChanges < DesiredChange)
            {
                // hier die Itemes noch anpassen so viel möglich.

                foreach (ChangeSizeAndPositionData item in changeable)
                {
                    if (item.PossibleChange > item.CalculatedSizeChange)
                    {
                        double diff = Math.Min((item.PossibleChange - item.CalculatedSizeChange), DesiredChange - resultSizeChanges);
                        item.CalculatedSizeChange = item.CalculatedSizeChange + diff;
                        resultSizeChanges = resultSizeChanges + diff;
                    }
                }
            }
        }

        /// <summary>
        /// For Top, entries run from the highest key down, and each gets the running sum including
        /// its own change. Otherwise they run from the lowest key up, and each gets the sum of the
        /// entries before it. Size changes 10, 0, 5 on keys 0, 1, 2 give 15, 5, 5 for Top and 0,
        /// 10, 10 otherwise.
        /// </summary>
        private void calculateForPositionChange()
        {
            double basePosition = 0;
            if (Direction == InsertDirection.Top)
            {

                foreach (KeyValuePair<int, ChangeSizeAndPositionData> item in data)
                {
                    // An entry keyed -1, if present, seeds the running sum with its size change.
                    if (item.Value.ColOrRow == -1)
                    {
                        basePosition = item.Value.CalculatedSizeChange;
                    }
                }

                for (int i = (data.Count - 1); i >= 0; i--)
                {
                    if (data.Values[i].CalculatedSizeChange != 0d)
                    {
                        basePosition = basePosition + data.Values[i].CalculatedSizeChange;
                    }
                    data.Values[i].CalculatedPositionChange = basePosition;
                }
            }
            else
            {
                for (int i = 0; i < data.Count; i++)
                {
                    data.Values[i].CalculatedPositionChange = basePosition;
                    if (data.Values[i].CalculatedSizeChange != 0d)
                    {
                        basePosition = basePosition + data.Values[i].CalculatedSizeChange;
                    }
                }
            }

        }

        private int getChangables(out double changableSum)
        {
            int count = 0;
            changableSum = 0;
            foreach (ChangeSizeAndPositionData item in data.Values)
            {
                // The non-short-circuit | tests both sides; a negative DesiredChange makes every
                // entry count.
                if ((item.PossibleChange - item.CalculatedSizeChange) > 0 | DesiredChange < 0)
                {
                    count++;
                    changableSum = changableSum + item.PossibleChange;
                }
            }

            return count;
        }

        #endregion
    }
}
