// Stands for the header collection of the product's own service library, which is not in the
// tree.
using System;
using System.Collections.Generic;

namespace Renlarex.Shared.ServiceModel.Http
{
    /// <summary>
    /// HTTP headers by name; names compare without case.
    /// </summary>
    public class SimpleHttpHeaders : Dictionary<string, string>
    {
        public SimpleHttpHeaders()
            : base(StringComparer.OrdinalIgnoreCase)
        {
        }
    }
}
