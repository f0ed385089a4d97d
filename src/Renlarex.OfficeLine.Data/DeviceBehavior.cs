namespace Renlarex.OfficeLine.Data
{
    using System;

    [Flags]
    public enum DeviceBehavior
    {
        None = 0,
        ValidateUser = 1,
        ValidateData = 2,
        ComAccessRequired = 4,

        /// <summary>
        /// Server shares the value 0 with None. Client combines all three checks, giving 7.
        /// </summary>
        Server = 0,
        Client = ValidateUser | ValidateData | ComAccessRequired,

        // Names of another version, mapped onto the checks above: ValidateToken is the user check
        // (validating connector), PrepareMandants the data check (mandants and database state),
        // and OpenADOConnectionPrimary, MainDevice and UseInternalUser the COM access bit (the
        // COM wrappers pass 4 and 7; the main device hands UseInternalUser to its connectors as
        // "COM connection required", and the device creates that connection only with this bit).
        // The session options take bits of their own.

        /// <summary>
        /// The device also opens the ADO COM connection, which becomes primary for Jet.
        /// </summary>
        OpenADOConnectionPrimary = ComAccessRequired,
        MainDevice = ComAccessRequired,
        Main = MainDevice,
        UseInternalUser = ComAccessRequired,
        ValidateToken = ValidateUser,
        PrepareMandants = ValidateData,
        /// <summary>
        /// The main device's default: both checks, without the COM connection.
        /// </summary>
        Default = ValidateToken | PrepareMandants,
        WantDefaultConnection = 8,
        NoCheckNumberRange = 16,
        ServerConnection = 32,
        SuppressMissingDataService = 64
    }
}
