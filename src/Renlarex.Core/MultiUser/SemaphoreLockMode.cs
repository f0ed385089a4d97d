/*
 * Lock modes Read, Write and Exclusive, valued zero, one and two.
 */
namespace Renlarex.Core.MultiUser
{
    public enum SemaphoreLockMode
    {
        Read = 0x00,
        Write = 0x01,
        Exclusive = 0x02
    }
}
