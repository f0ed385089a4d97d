/*
 * Holds a serializable set of DataSourceField items built on DataContainerSet, and a comparer that
 * judges two fields equal when their Name strings match, so fields can be deduplicated or looked
 * up by name.
 */
using Renlarex.Core.Data;
using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class DataSourceFields : DataContainerSet<DataSourceField>
    {
        #region Constructors
        public DataSourceFields()
            : base()
        { }

        public DataSourceFields(IDataContainerElement element) : base(element)
        { }
        #endregion

        #region ToString
        public override string ToString()
        {
            return string.Format("DataSourceFields: Count={0}", Count);
        }
        #endregion
    }

    public class DataSourceFieldComparer : System.Collections.Generic.IEqualityComparer<DataSourceField>
    {

        public bool Equals(DataSourceField x, DataSourceField y)
        {

            // Identical references, including both null, are equal without reading Name.
            if (System.Object.ReferenceEquals(x, y))
                return true;

            if (System.Object.ReferenceEquals(x, null) || System.Object.ReferenceEquals(y, null))
                return false;

            return x.Name == y.Name;
        }

        public int GetHashCode(DataSourceField dataSourceField)
        {
            if (System.Object.ReferenceEquals(dataSourceField, null)) return 0;

            // A null Name hashes to 0, matching Equals, where two null names compare equal through
            // string ==.
            int hashDataSourceFieldName = dataSourceField.Name == null ? 0 : dataSourceField.Name.GetHashCode();

            return hashDataSourceFieldName;
        }

    }
}
