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

        // Names of another version. OpenADOConnectionPrimary and MainDevice are the COM access
        // bit, as the COM wrappers that pass 4 and 7 expect; the main device's own options and
        // the session options take bits of their own.

        /// <summary>
        /// The device also opens the ADO COM connection, which becomes primary for Jet.
        /// </summary>
        OpenADOConnectionPrimary = ComAccessRequired,
        MainDevice = ComAccessRequired,
        Main = MainDevice,
        ValidateToken = 8,
        PrepareMandants = 16,
        UseInternalUser = 32,
        /// <summary>
        /// The main device's default: validating connector, mandant preparation and internal user.
        /// </summary>
        Default = ValidateToken | PrepareMandants | UseInternalUser,
        WantDefaultConnection = 64,
        NoCheckNumberRange = 128,
        ServerConnection = 256,
        SuppressMissingDataService = 512
    }
}
