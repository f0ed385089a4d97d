/*
 * A typed set of nested data structures, used as the detail collection of a data structure, whose
 * text form shows only the count.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class DataStructures : DataContainerSet<DataStructure>
    {
        public DataStructures() { }

        public DataStructures(IDataContainerElement element)
            : base(element) { }

        public override string ToString()
        {
            return String.Format("DataStructures: Count={0}", Count);
        }
    }
}
