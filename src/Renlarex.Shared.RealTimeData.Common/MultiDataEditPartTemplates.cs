/*
 * Typed collection of MultiDataEditPartTemplate entries built on DataContainerSet, created empty
 * or bound to an existing container element. ToString reports only the count, for example
 * "MultiDataEditPartTemplates: Count=2".
 */
using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
   [Serializable]
    public class MultiDataEditPartTemplates : DataContainerSet<MultiDataEditPartTemplate>
    {
        #region Construction

        public MultiDataEditPartTemplates()
        { }

        public MultiDataEditPartTemplates(IDataContainerElement element)
            : base(element)
        { }

        public override string ToString()
        {
            return string.Format("MultiDataEditPartTemplates: Count={0}", Count);
        }
        #endregion Construction
        }
}
