/*
 * Three members numbered 0 to 2, with Tageskurs as the zero default.
 */
namespace Renlarex.OfficeLine.Engine
{
    public enum WaehrungskursTyp
    {
        Tageskurs = 0,
        Mittelkurs = 1,
        Briefkurs = 2,
    }
}
