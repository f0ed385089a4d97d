/*
 * Typed container set of DataSourceReference elements, built empty or around an existing container
 * element; its ToString reports only the element count, such as "DataSourceReferences: Count=3".
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class DataSourceReferences : DataContainerSet<DataSourceReference>
    {
        public DataSourceReferences ( )
        {
        }

        public DataSourceReferences ( IDataContainerElement element )
            : base ( element )
        {
        }

        #region ToString

        public override string ToString()
        {
            return string.Format("DataSourceReferences: Count={0}", (object)Count);
        }
        #endregion
    }
}
