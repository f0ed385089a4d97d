/*
 * Serializable set of KeyValuePairString elements, which can be tied to a parent container
 * element.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class KeyValuePairStringList : DataContainerSet<KeyValuePairString>
    {
        public KeyValuePairStringList()
        {
        }

        public KeyValuePairStringList(IDataContainerElement element) : base(element) { }

        public override string ToString()
        {
            // Gives only the count, e.g. three items yield "KeyValuePairStringList: Count=3".
            return string.Format("KeyValuePairStringList: Count={0}", Count);
        }
    }
}
