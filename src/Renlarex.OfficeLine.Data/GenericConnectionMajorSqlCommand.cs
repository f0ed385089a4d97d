/*
 * Kind of an SQL statement, numbered 1 to 4; Unknown is 0.
 */
namespace Renlarex.OfficeLine.Data
{
    public enum GenericConnectionMajorSqlCommand
    {
        Unknown = 0,
        Select = 1,
        Insert,
        Update,
        Delete,
    }
}
