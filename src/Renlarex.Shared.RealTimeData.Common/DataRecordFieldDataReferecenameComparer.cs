using System.Collections.Generic;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// This class is used as comparer for data record fields by their data reference name.
    /// </summary>
    public class DataRecordFieldDataReferecenameComparer : IEqualityComparer<DataRecordField>
    {
        #region Public methods
        /// <summary>
        /// Determines whether the specified objects are equal.
        /// </summary>
        /// <param name="x">The first object to compare.</param>
        /// <param name="y">The second object to compare.</param>
        /// <returns>True if the specified objects are equal; otherwise false.</returns>
        public bool Equals(DataRecordField x, DataRecordField y)
        {
            // Check whether the compared objects reference the same data. 
            if (ReferenceEquals(x, y))
            {
                // This also makes two null arguments equal. If only one argument is null, the next
                // line throws.
                return true;
            }


            // After cecking equality by reference check by DataReferenceName since these are the distinctive attributes:
            bool referenceNameCheck = (x.DataReferenceName == y.DataReferenceName);

            // Only DataReferenceName decides equality; fields with different names or classes are
            // equal if this value matches.
            return referenceNameCheck;
        }
        #endregion Public methods

        #region GetHashCode method
        /// <summary>
        /// Returns a hash code for this instance.
        /// </summary>
        /// <param name="dataRecordField">The data record field.</param>
        /// <returns>A hash code for this instance, suitable for use in hashing algorithms and data structures like a hash table. </returns>
        public int GetHashCode(DataRecordField dataRecordField)
        {
            //Check whether the DataReferenceName is null 
            if (dataRecordField.DataReferenceName != null)
            {
                //Get hash code for the the DataReferenceName
                return dataRecordField.DataReferenceName.GetHashCode();
            }
            else
            {
                // Fields with a null reference name all share hash 0 and compare equal to each
                // other.
                return 0;
            }
        }
        #endregion GetHashCode method
    }

}
