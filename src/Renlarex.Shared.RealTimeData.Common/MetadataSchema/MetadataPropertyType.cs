/*
 * Six property kinds, numbered implicitly from Undefined at zero to Binary at five.
 */
namespace Renlarex.Shared.RealTimeData.Common.MetadataSchema
{
    public enum MetadataPropertyType
    {
        Undefined,
        Simple,
        Enum,
        Item,
        List,
        Binary
    }
}
