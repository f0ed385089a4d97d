/*
 * A typed set of function activations whose text form shows only the count, e.g.
 * FunctionSetActivations: Count=3.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class FunctionSetActivations : DataContainerSet<FunctionSetActivation>
    {
        public FunctionSetActivations() { }

        public FunctionSetActivations(IDataContainerElement element)
            : base(element) { }

        public override string ToString()
        {
            return String.Format("FunctionSetActivations: Count={0}", Count);
        }
    }
}
