/*
 * Metadata element that holds a string key and a string value marked localizable, both stored
 * through the base element's indexer under their property names.
 */
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    [MetadataType]
    public class KeyValuePairString : MetadataElement
    {
        public KeyValuePairString()
        {
            // Declares Key as the element's only key field.
            SetKeyElements(_keyElements);
        }

        public KeyValuePairString(IDataContainerElement container) : base(container)
        {
            // Key registration matches the parameterless constructor, so a container-backed
            // element is keyed the same way.
            SetKeyElements(_keyElements);
        }

        [MetadataProperty]
        public string Key
        {
            get
            {
                return GetValue<string>("Key");
            }
            set
            {
                this["Key"] = value;
                // Called after the store, so the change handler sees the new key.
                OnKeyChanged();
            }
        }

        [MetadataProperty(IsLocalizable = true)]
        public string Value
        {
            get
            {
                return GetValue<string>("Value");
            }
            set
            {
                this["Value"] = value;
            }
        }

        /// <summary>
        /// Static and shared by every instance.
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "Key" };
    }
}
