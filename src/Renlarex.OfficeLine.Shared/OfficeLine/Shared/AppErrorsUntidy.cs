/*
 * Typed set of AppErrorUntidy containers, created empty or over an existing data element; ToString
 * reports only the size, for example "AppErrorsUntidy: Count=3".
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.OfficeLine.Shared
{
    public class AppErrorsUntidy : DataContainerSet<AppErrorUntidy>
    {
        public AppErrorsUntidy()
        {
        }

        public AppErrorsUntidy(IDataContainerElement element)
            : base(element)
        {
        }

        public override string ToString()
        {
            return String.Format("AppErrorsUntidy: Count={0}", Count);
        }
    }
}
