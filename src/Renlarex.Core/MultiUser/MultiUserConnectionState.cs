/*
 * Numeric status codes for a multi-user connection: Open is zero, None and Closed share -1, and
 * failures are positive.
 */
namespace Renlarex.Core.MultiUser
{
    public enum MultiUserConnectionState
    {
        /// <summary>
        /// Several members share a value, so turning such a value back into a name with ToString
        /// may yield any one of them.
        /// </summary>
        None = -1,
        Closed = -1,
        Open = 0x00,
        MaxStationsExceeded = 0x01,
        ComputerNameNotDetectable = 0x02,
        InvalidDatabaseName = 0x03,
        ConnectionFailed = 0x04,
        InvalidCustomerId = 0x05,
        MixedLines = 0x06,
        /// <summary>
        /// The codes are not contiguous: ObjectNotFound is 40 and ConnectionNotPossible is 99, and
        /// the next codes step back to 10 through 12.
        /// </summary>
        ObjectNotFound = 0x28,
        ConnectionNotPossible = 0x63,
        ClientObjectError = 0x0a,
        InvalidConnectionParameter = 0x0b,
        UnknownError = 0x0c,

        // Names used by the current callers for the same codes (the enum above is another version).
        Undefined = None,
        Success = Open,
        ConnectedImClient = Open,
        ConnectionFull = MaxStationsExceeded,
        CouldNotDetermineComputerName = ComputerNameNotDetectable,
        InvalidLogFileName = InvalidDatabaseName,
        MixedLinesNotSupported = MixedLines
    }
}
