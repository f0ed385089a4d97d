/*
 * Option bits, where IncludeKeyNameToExceptions is the only option besides None.
 */
using System;
using Renlarex.Core.Serialization;

namespace Renlarex.Core.Tools
{
    [Flags]
    public enum DictionaryExtensionOptions
    {
        None                    = 0x00,
        IncludeKeyNameToExceptions = 0x01
    }
}
