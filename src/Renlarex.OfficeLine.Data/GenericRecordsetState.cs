/*
 * Whether a recordset is open; Closed is 0, the default value.
 */
namespace Renlarex.OfficeLine.Data
{
    public enum GenericRecordsetState
    {
        Closed = 0,
        Open,
    }
}
