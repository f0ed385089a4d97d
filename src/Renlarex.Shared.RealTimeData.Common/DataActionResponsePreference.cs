/*
 * Four response choices, numbered zero to three: None, NoPayload, FullPayload and Template.
 */
namespace Renlarex.Shared.RealTimeData.Common
{
    public enum DataActionResponsePreference
    {
        None = 0,
        NoPayload = 1,
        FullPayload = 2,
        Template = 3
    }
}
