/*
 * Gives a list of OutputChannel items through a property that has no setter.
 */
namespace Renlarex.Core.Logging
{
    using System.Collections.Generic;

    public interface ILoggingOutputConfiguration
    {
        IList<OutputChannel> Channels { get; }
    }
}
