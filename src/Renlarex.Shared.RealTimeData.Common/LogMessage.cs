/*
 * Container holding one text value, MessageContent, which the size-based constructors preset to an
 * empty string before any caller reads it.
 */
using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    [MetadataType]
    public class LogMessage : DataContainer
    {
        /// <summary>
        /// Matches the single Fill in Initialize and is added to the requested capacity so that the
        /// default value fits.
        /// </summary>
        private const int DefaultValuesCount = 1;

        public LogMessage()
            : this(0, 0)
        {
        }

        public LogMessage(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            this.Initialize();
        }

        /// <summary>
        /// Wraps an existing container without filling the default, so MessageContent comes from
        /// that container.
        /// </summary>
        public LogMessage(IDataContainerElement container)
            : base(container)
        {
        }

        private void Initialize()
        {
            this.Fill("MessageContent", string.Empty);
        }

        public string MessageContent
        {
            get => base.GetValue<string>("MessageContent");
            set => base["MessageContent"] = value;
        }

        public override string ToString()
        {
            return string.Format("ErrorMessage: Message={0}", (object)MessageContent);
        }
    }
}
