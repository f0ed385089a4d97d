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
        Client = ValidateUser | ValidateData | ComAccessRequired
    }
}
