namespace Renlarex.OfficeLine.Data
{
    using System;

    /// <summary>
    /// Flags: EnforceConnectedReader and PreferConnectedReader differ in strength, and combining
    /// them bitwise is possible.
    /// </summary>
    [Flags]
    public enum GenericReaderBehaviour
    {
        None = 0,
        SchemaInfo = 1,
        EnforceConnectedReader = 2,
        PreferConnectedReader = 4,
        ReadAllExpected = 8,
        SingleResult = 16,

        // Names of another version. Connected is the connected reader; this version does not act
        // on the others.
        Connected = EnforceConnectedReader,
        CloseConnection = 32,
        NoLock = 64,
        SingleRecord = 128
    }
}
