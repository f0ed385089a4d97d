namespace Renlarex.Shared.RealTimeData.Common
{
    using System;

    using Renlarex.Core.ComponentModel;
    using Renlarex.Core.Data;
    using Renlarex.Shared.RealTimeData.Common.Exceptions;

    /// <summary>
    /// Represents a list of ConfigurationUnits.
    /// </summary>
    [Serializable]
    public class ConfigurationUnits : DataContainerSet<ConfigurationUnit>
    {
        /// <summary>
        /// Initializes a new instance of the ConfigurationUnits class.
        /// </summary>
        public ConfigurationUnits()
        {
        }

        /// <summary>
        /// Initializes a new instance of the ConfigurationUnits class with the given
        /// 'IDataContainerElement' to be wrapped and delegated to.
        /// </summary>
        /// <param name="element">
        /// The container this container will delegate its work to.
        /// </param>
        public ConfigurationUnits(IDataContainerElement element)
            : base(element)
        {
        }

        #region Overloaded methods

        /// <inheritdoc />
        public override string ToString()
        {
            // Only the count is shown, so a large set is not listed out.
            return string.Format("ConfigurationUnits: Count = {0}", Count);
        }

        #endregion
    }
}
