/*
 * An ETW provider entry with a read-only Guid and settable name, level and keywords, the keywords
 * held as text.
 */
using System;

namespace Renlarex.Core.Logging.ETW
{
    public interface IProvider
    {
        Guid Id { get; }
        string Name { get; set; }
        string Keywords { get; set; }
        ProviderLevel Level { get; set; }
    }
}
