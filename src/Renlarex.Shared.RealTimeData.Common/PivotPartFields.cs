using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class PivotPartFields : DataContainerSet<PivotPartField>
    {
        public PivotPartFields()
        {
        }

        public PivotPartFields(IDataContainerElement element)
            : base(element)
        {
        }

        public override string ToString()
        {
            return string.Format("PivotPartFields: Count={0}", (object)Count);
        }
    }
}
