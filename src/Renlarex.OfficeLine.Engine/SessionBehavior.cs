using System;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Flags can be combined. Client is 3; Server is 1+4+8+16+32 = 61, built with + and not |, so
    /// each part must remain a distinct bit.
    /// </summary>
    [Flags()]
    public enum SessionBehavior
    {
        None = 0,
        DeviceValidateUser = 1,
        DeviceValidateData = 2,
        Client = DeviceValidateUser | DeviceValidateData,
        DeviceLazyLoading = 4,
        ManagedCodeOnly = 8,
        NoLifetimeLocks = 16,
        NoSaip = 32,
        DoNotUseOtherDevices=64,
        Server=DeviceValidateUser+DeviceLazyLoading+ManagedCodeOnly+NoLifetimeLocks+NoSaip,

        // Names of another version: the device and SAIP bits above under their newer names, and
        // bits of their own for the other session options.
        LazyLoading = DeviceLazyLoading,
        DisableSaipSessions = NoSaip,
        DisableSemaphores = 128,
        DisableTanManager = 256,
        DisableTranslation = 512,
        NoCheckNumericRange = 1024,
        ServerConnection = 2048,
        MissingDataServiceAsWarning = 4096
    }
}
