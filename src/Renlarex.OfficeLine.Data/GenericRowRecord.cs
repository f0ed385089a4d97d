/*
 * Selects a row's Current or Original record; Current is 0.
 */
namespace Renlarex.OfficeLine.Data
{
    public enum GenericRowRecord
    {
        Current = 0,
        Original
    }
}
