/*
 * Builds a container's KeyValue by reading the named fields in order and joining their text with
 * the separator, and clears the key when no names are given.
 */
using System;
using System.Linq;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Database;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    public static class DataExtensions
    {
        public static void ComposeKeyValue(this DataContainer container, string[] keyNames, string separator)
        {
            if (keyNames == null || keyNames.Length == 0)
            {
                container.KeyValue = null;
                return;
            }
            
            var parts = new string[keyNames.Length];

            for (var i = 0; i < keyNames.Length; i++)
            {
                var value = container[keyNames[i]];

                // A null field value becomes an empty part, so fields A = "x" and B = null with
                // separator "|" give "x|".
                parts[i] = (value ?? String.Empty).ToString();
            }

            container.KeyValue = string.Join(separator, parts);
        }
    }
}
