namespace Renlarex.Shared.RealTimeData.Common
{
    using System;

    using Renlarex.Core.ComponentModel;
    using Renlarex.Core.Data;
    using Renlarex.Shared.RealTimeData.Common.Exceptions;

    /// <summary>
    /// Stores the Server-Side configuration
    /// </summary>
    [Serializable]
    public class ConfigurationUnit : MetadataElement
    {
        /// <summary>
        /// Configuration entries are keyed by Key alone. Value is not part of the identity.
        /// </summary>
        private static readonly string[] _keyElements = new[] { "Key" };

        /// <summary>
        /// Initializes a new instance of the ConfigurationUnit class.
        /// </summary>
        public ConfigurationUnit()
            : this(0, 0)
        {
        }

        /// <summary>
        /// Initializes a new instance of the ConfigurationUnit class with a
        /// given capacity and child capacity.
        /// </summary>
        /// <param name="capacity">
        /// The maximal count of properties this container can store at start
        /// (including the ones from the base class).
        /// </param>
        /// <param name="childrenCapacity">
        /// The maximal count of child containers this container can store at
        /// start.
        /// </param>
        public ConfigurationUnit(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            this.SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Initializes a new instance of the ConfigurationUnit class with the given
        /// 'IDataContainerElement' to be wrapped and delegated to.
        /// </summary>
        /// <param name="container">
        /// The container this container will delegate its work to.
        /// </param>
        public ConfigurationUnit(IDataContainerElement container)
            : base(container)
        {
            this.SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Initializes a new instance of the ConfigurationUnit class.
        /// </summary>
        /// <param name="key">
        /// The key.
        /// </param>
        /// <param name="value">
        /// The value.
        /// </param>
        public ConfigurationUnit(string key, string value)
        {
            // The properties are assigned before SetKeyElements, so the OnKeyChanged raised by the
            // Key setter happens before the key elements are declared here.
            this.Key = key;
            this.Value = value;
            // This constructor calls the parameterless base constructor, with no capacity
            // arguments.
            this.SetKeyElements(_keyElements);
        }

        #region Functional Properties

        /// <summary>
        /// Gets or sets the configuration key name.
        /// </summary>
        public string Key
        {
            get { return GetValue<string>("Key"); }
            set
            {
                this["Key"] = value;
                // Raised after every Key assignment, including the one made by the key/value
                // constructor.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Gets or sets the configuration value.
        /// </summary>
        public string Value
        {
            get { return GetValue<string>("Value"); }
            set { this["Value"] = value; }
        }

        #endregion

        #region Overloaded methods

        /// <inheritdoc />
        public override string ToString()
        {
            // Prints both key and value, so any configuration value appears wherever the object is
            // logged.
            return string.Format("ConfigurationUnit: Key={0}, Value={1}", this.Key, this.Value);
        }

        #endregion
    }
}
