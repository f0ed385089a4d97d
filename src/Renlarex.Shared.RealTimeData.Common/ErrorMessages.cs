/*
 * Container set typed to DataSource elements, built empty or around an existing container element,
 * whose ToString shows only the count, for example "ErrorMessages: Count=0".
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class ErrorMessages : DataContainerSet<DataSource>
    {
        public ErrorMessages()
        {
        }

        public ErrorMessages(IDataContainerElement element)
            : base(element)
        {
        }

        public override string ToString()
        {
            return string.Format("ErrorMessages: Count={0}", (object)Count);
        }
    }
}
