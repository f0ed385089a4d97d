/*
 * Two enums name database server kinds and their versions. DataServerType values after Unknown are
 * implicit, so MsSql is 1, Jet 2 and MySql 3.
 */
namespace Renlarex.Shared.RealTimeData.Common.Database
{
    public enum DataServerType
    {
        Unknown = 0,
        MsSql,
        Jet,
        MySql
    }

    public enum DataServerVersion
    {
        Unknown = 0,
        MsSql70 = 70,
        MsSql80 = 80,
        MsSql90 = 90,
        MsSql100 = 100,
        MsSql110 = 110,
        MsSql120 = 120,
        MsSql130 = 130,
        MsSql140 = 140,
        Jet35 = 35,
        Jet40 = 40,
        MySql510 = 1005100
    }
}
