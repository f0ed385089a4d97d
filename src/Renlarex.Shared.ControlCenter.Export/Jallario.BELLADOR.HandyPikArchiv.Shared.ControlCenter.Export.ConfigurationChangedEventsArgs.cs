using System;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Sends any Value Changes to the Client. The only Way updating UI Elements
    /// </summary>
    public class ConfigurationChangedArgs : EventArgs
    {
        /// <summary>
        /// Names the setting that changed. IntValue is null when the setting has no integer value.
        /// </summary>
        public string ConfigurationProperty { get; set; }
        public int? IntValue { get; set; }
    }
}
