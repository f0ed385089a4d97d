/*
 * Two members starting at 1, so the zero default names no member.
 */
namespace Renlarex.OfficeLine.Engine
{
    public enum UmsatzsteuerType
    {
        Umsatzsteuer = 1,
        Vorsteuer = 2,
    }
}
