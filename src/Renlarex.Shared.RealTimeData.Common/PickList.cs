/*
 * Named list of string key/value pairs. Name is a plain container value, while List is a child
 * container stored under "List" and read with a factory that builds an empty
 * KeyValuePairStringList.
 */
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    public class PickList : DataContainer
    {
        public string Name
        {
            get => GetValue<string>("Name");
            set => this["Name"] = value;
        }

        public KeyValuePairStringList List
        {
            get => GetChild<KeyValuePairStringList>("List", () => new KeyValuePairStringList());
            set => SetChild(value, "List");
        }
    }
}
