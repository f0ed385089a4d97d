/*
 * Keeps a collection of MultiDataEditPart entries on DataContainerSet, optionally tied to a
 * container element, and reports its size through ToString.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class MultiDataEditParts : DataContainerSet<MultiDataEditPart>
    {
        public MultiDataEditParts()
        {
        }

        // ReSharper disable once AssignNullToNotNullAttribute
        public MultiDataEditParts(IDataContainerElement element)
            : base(element)
        {
        }

        public override string ToString()
        {
            // The result looks like "MultiDataEditParts: Count=3" for a set holding three parts.
            return string.Format("MultiDataEditParts: Count={0}", Count);
        }
    }
}
