/*
 * Typed collection of MultiDataEditPartField entries built on DataContainerSet, created empty or
 * bound to an existing container element. ToString reports only the count, for example
 * "MultiDataEditPartFields: Count=3".
 */
using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
   [Serializable]
    public class MultiDataEditPartFields : DataContainerSet<MultiDataEditPartField>
    {
        #region Construction

        public MultiDataEditPartFields()
        { }

        public MultiDataEditPartFields(IDataContainerElement element)
            : base(element)
        { }

        public override string ToString()
        {
            return string.Format("MultiDataEditPartFields: Count={0}", Count);
        }
        #endregion Construction
        }
}
