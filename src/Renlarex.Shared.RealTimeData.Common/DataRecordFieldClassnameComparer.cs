using System.Collections.Generic;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// This class is used as comparer for data record fields by their data class name.
    /// </summary>
    public class DataRecordFieldClassnameComparer : IEqualityComparer<DataRecordField>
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


            // After cecking equality by reference check by DataClassName since these are the distinctive attributes:
            bool classnameCheck = (x.DataClassName == y.DataClassName);

            // The ordinal string comparison matches String.GetHashCode, so equal names always give
            // equal hash codes.
            return classnameCheck;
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
            //Check whether the DataClassName is null 
            if (dataRecordField.DataClassName != null)
            {
                //Get hash code for the the DataClassName
                return dataRecordField.DataClassName.GetHashCode();
            }
            else
            {
                // Fields with a null class name all share hash 0 and compare equal to each other.
                return 0;
            }
        }
        #endregion GetHashCode method
    }

}
