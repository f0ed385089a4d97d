/*
 * Holds named licensing notification codes stored as 16-bit unsigned numbers.
 */
namespace Renlarex.OfficeLine.Shared.Licensing
{
    public enum SlsNotificationCodes : ushort
    {
        /// <summary>
        /// The value is explicit, so members added later don't shift it.
        /// </summary>
        AllowedActivationCountExceeded                      = 10001,
    }

}
